Imports System.Data.SqlClient
Imports melralin.solutions.globals.swglobals
Imports melralin.solutions.swdbhelper
Imports melralin.solutions.swWindowControls

Partial Public Class PatientCasesEdit
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave

#Region "Load and save"
    ''' <summary>
    ''' Runs once the form's data is bound. It walks every control in the tree (through AllControls)
    ''' so that each swDateTimePicker, however deeply nested, leaves its initializing state and ends
    ''' up in short format. It then fills the unbound names, the deductible met, and the condition
    ''' and prior-authorization lists. All of these read _PatientId and _caseId, so both must be set
    ''' before this point.
    ''' </summary>
    Public Overrides Function LoadComplete(ByVal bnew As Boolean) As Boolean
        For Each dtp As swDateTimePicker In AllControls(Me).OfType(Of swDateTimePicker)()
            dtp.bInitializing = False
            dtp.bStayFalse = False
            dtp.OriginalFormat = DateTimePickerFormat.Short
            ' A picker still in Long format is switched to Short, so its display agrees with the
            ' OriginalFormat just set.
            If dtp.Format = DateTimePickerFormat.Long Then dtp.Format = DateTimePickerFormat.Short
        Next
        ShowNames()
        ShowDeductibleMet()
        LoadConditions()
        LoadPriorAuths()
        fgCondition.ContextMenu = ContextMenu3
        lvPriorAuth.ContextMenu = ContextMenu2
        ' ContextMenu1's Popup handler enables its delete item only while ipCaseSummary holds ink
        ' strokes.
        ipCaseSummary.ContextMenu = ContextMenu1
        ' conditions, prior authorizations and deductibles hang on the case id: a new case has none yet
        If bnew Then
            pbNewCondition.Enabled = False
            pbEditCondition.Enabled = False
            pbNewPriorAuth.Enabled = False
            pbEditPriorAuth.Enabled = False
            pbAddOtherDeductible.Enabled = False
        End If
        bLoadComplete = True
        Return True
    End Function

    Public Overrides Function SaveComplete() As Boolean
        ' The case id is read back from txtCaseId after the save. The id the saved record shows
        ' then becomes _caseId for every later condition, prior-authorization and deductible
        ' query. It is also published in gnCurrentCaseId before Populate is raised. CInt throws if
        ' the box is not numeric.
        _caseId = CInt(txtCaseId.Text)
        gnCurrentCaseId = _caseId
        RaiseEvent Populate()
        Return True
    End Function

    Private Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        ' The search is recursive and depth-first: each child is followed by all of its
        ' descendants, and the parent itself is left out. For example, a form holding panel P,
        ' which holds text box T, yields P, then T. The sequence is lazy, so it is walked again on
        ' each enumeration.
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ' the unbound names of insured 1-4 (n) and of the guarantor (n = 0)
    Private Sub ShowNames()
        For n As Integer = 0 To 4
            Dim s As String = If(n = 0, "txtGuarantor", "txtInsured")
            ' The guarantor uses the txtGuarantor prefix and each insured uses txtInsured. For n =
            ' 2, the name comes from the txtInsuredType and txtInsuredId fields at index 2 and is
            ' written to the txtInsured field at that index.
            Field(s, n).Text = PersonName(Field(s & "Type", n).Text, Field(s & "Id", n).Text)
        Next
    End Sub

    Private Function PersonName(ByVal sType As String, ByVal sId As String) As String
        ' Any id that is not numeric, and any type other than exactly "Patient" or "NonPatient"
        ' (including an empty type), gives an empty name with no query.
        If Not IsNumeric(sId) OrElse (sType <> "Patient" AndAlso sType <> "NonPatient") Then Return ""
        ' The table and key column come from one of two fixed fragments chosen by the type. The id
        ' travels only as a parameter.
        Dim aRows As List(Of Object()) = ReadRows(gDBConnection1, "SELECT first_name, last_name FROM " & If(sType = "Patient", "patient WHERE patient_id", "guarantor WHERE guarantor_id") & " = @id", Prm("@id", CInt(sId)))
        If aRows.Count = 0 Then Return ""
        ' Null parts become empty and Trim removes the joining space. A null first name with last
        ' name "Lee" gives "Lee", and two nulls give "".
        Return (sNullToEmpty(aRows(0)(0)) & " " & sNullToEmpty(aRows(0)(1))).Trim
    End Function

    ' deductible met in the year from the deductible start date
    Private Sub ShowDeductibleMet()
        ' The window passed runs from the start day to exactly one year later. An unchecked picker
        ' blanks the box instead of calculating. A total of 150 is shown as "150.00".
        Dim dt As Date = dtpDeductibleStartDt.Value.Date
        txtDedMetYtd.Text = If(dtpDeductibleStartDt.Checked, CalculateDeductible(_PatientId, _caseId, dt, dt.AddYears(1), 0).ToString("0.00"), "")
    End Sub

    Private Shared Function DateText(ByVal o As Object) As String
        ' DBNull gives an empty string. Any other value must convert with CDate and is shown in
        ' the current culture's short date form.
        Return If(IsDBNull(o), "", CDate(o).ToShortDateString)
    End Function

    Private Sub LoadConditions()
        ' Setting the count to 1 keeps only the header row, so reloading never duplicates rows.
        fgCondition.Rows.Count = 1
        For Each a As Object() In ReadRows(gDBConnection1, "SELECT condition_id, start_dt, end_dt, onset_initial_dt_type, onset_initial_dt, other_dt_type, other_dt, condition_code FROM patient_condition " &
                                           "WHERE patient_id = @patient_id AND case_id = @case_id ORDER BY start_dt", Prm("@patient_id", _PatientId), Prm("@case_id", _caseId))
            Dim r As C1.Win.C1FlexGrid.Row = fgCondition.Rows.Add
            ' Column 0 holds condition_id, which the Edit and Delete handlers read back with CInt.
            r(0) = a(0)
            r(1) = DateText(a(1)) & " - " & DateText(a(2))
            ' Only the non-empty parts are joined. An onset date typed "Onset", no other date and
            ' code "A1" give "Onset <date>, Condition Code A1". A part is dropped when its date is
            ' null, whatever its type holds.
            r(2) = String.Join(", ", {If(IsDBNull(a(4)), "", sNullToEmpty(a(3)) & " " & DateText(a(4))), If(IsDBNull(a(6)), "", sNullToEmpty(a(5)) & " " & DateText(a(6))),
                                      If(sNullToEmpty(a(7)) = "", "", "Condition Code " & sNullToEmpty(a(7)))}.Where(Function(s) s <> ""))
        Next
    End Sub

    Private Sub LoadPriorAuths()
        lvPriorAuth.Items.Clear()
        For Each a As Object() In ReadRows(gDBConnection1, "SELECT a.prior_auth_id, b.name, a.auth_no, a.start_dt, a.end_dt, a.visits_allowed, a.allowed_amt FROM patient_prior_auth a " &
                "LEFT OUTER JOIN insurance b ON a.insurance_id = b.insurance_id WHERE a.patient_id = @patient_id AND a.case_id = @case_id ORDER BY a.start_dt",
                Prm("@patient_id", _PatientId), Prm("@case_id", _caseId))
            Dim sCriteria As String = DateText(a(3)) & " - " & DateText(a(4))
            If Not IsDBNull(a(5)) Then sCriteria &= ", " & a(5).ToString & " visits"
            If Not IsDBNull(a(6)) Then sCriteria &= ", " & decNullToZero(a(6)).ToString("c")
            ' The id goes into the item's Text, which Edit and Delete parse back with CInt. Thanks
            ' to the left join, an authorization with no matching insurance shows an empty name.
            ' Twelve visits and an allowed amount of 500 give criteria like "<start> - <end>, 12
            ' visits, $500.00", with the currency symbol following the culture.
            lvPriorAuth.Items.Add(New ListViewItem({a(0).ToString, sNullToEmpty(a(1)), sNullToEmpty(a(2)), sCriteria}))
        Next
    End Sub
#End Region

#Region "Conditions, prior authorizations, deductibles"
    Private Sub pbNewCondition_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbNewCondition.Click, pbEditCondition.Click
        Dim nConditionId As Integer = 0
        ' New and Edit share this handler, and the sender decides which applies. A condition id of
        ' 0 opens the child form for a new condition.
        If sender Is pbEditCondition Then
            ' Row 0 is the header and -1 means no selection, so both are refused.
            If fgCondition.Row < 1 Then
                MessageBox.Show("Please select a row before pressing Edit")
                Exit Sub
            End If
            nConditionId = CInt(fgCondition(fgCondition.Row, 0))
        End If
        Dim frm As New PatientCaseCondition(_PatientId, _caseId, nConditionId)
        ' Once the child raises Populate, the condition list reloads from the database.
        AddHandler frm.Populate, AddressOf LoadConditions
        CenterMdiWindow(frm)
        frm.Show()
    End Sub

    Private Sub miDeleteCondition_Click(ByVal sender As Object, ByVal e As EventArgs) Handles miDeleteCondition.Click
        ' OrElse short-circuits: with no row selected the handler leaves without asking.
        If fgCondition.Row < 1 OrElse MessageBox.Show("Are you sure you wish to delete the selected condition?", "Confirm Deletion", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) <> DialogResult.Yes Then Exit Sub
        dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, "DELETE FROM patient_condition WHERE patient_id = @patient_id AND case_id = @case_id AND condition_id = @condition_id",
                                 Prm("@patient_id", _PatientId), Prm("@case_id", _caseId), Prm("@condition_id", CInt(fgCondition(fgCondition.Row, 0))))
        LoadConditions()
    End Sub

    Private Sub pbNewPriorAuth_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbNewPriorAuth.Click, pbEditPriorAuth.Click
        Dim nPriorAuthId As Integer = 0
        ' Works like the condition handler, but the selected ListView item's Text supplies the
        ' prior_auth_id.
        If sender Is pbEditPriorAuth Then
            If lvPriorAuth.SelectedItems.Count = 0 Then
                MessageBox.Show("Please select a row before pressing Edit")
                Exit Sub
            End If
            nPriorAuthId = CInt(lvPriorAuth.SelectedItems(0).Text)
        End If
        Dim frm As New PatientCasePriorAuth(_PatientId, _caseId, nPriorAuthId)
        AddHandler frm.Populate, AddressOf LoadPriorAuths
        CenterMdiWindow(frm)
        frm.Show()
    End Sub

    ' miDeleteItem is the same item, left out of every menu
    Private Sub miDeletePriorAuthItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles miDeletePriorAuthItem.Click, miDeleteItem.Click
        If lvPriorAuth.SelectedItems.Count = 0 OrElse MessageBox.Show("Are you sure you wish to delete the selected prior authorization?", "Confirm Deletion", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) <> DialogResult.Yes Then Exit Sub
        dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, "DELETE FROM patient_prior_auth WHERE patient_id = @patient_id AND case_id = @case_id AND prior_auth_id = @prior_auth_id",
                                 Prm("@patient_id", _PatientId), Prm("@case_id", _caseId), Prm("@prior_auth_id", CInt(lvPriorAuth.SelectedItems(0).Text)))
        LoadPriorAuths()
    End Sub

    Private Sub pbAddOtherDeductible_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbAddOtherDeductible.Click
        ' Val reads only the leading number of the deductible box: "250abc" gives 250 and
        ' non-numeric text gives 0. When the child raises its CalculateDeductible event,
        ' ShowDeductibleMet recalculates the amount met.
        Dim frm As New ExternalDeductibles(_PatientId, _caseId, CDec(Val(txtDeductible.Text)))
        AddHandler frm.CalculateDeductible, AddressOf ShowDeductibleMet
        CenterMdiWindow(frm)
        frm.Show()
    End Sub
#End Region

#Region "Copy, print, summary"
    Private Sub pbCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbCopy.Click
        Dim frm As New PatientCaseCopy(_PatientId, _caseId)
        ' The case picked in the copy form comes back through its CopyCase event as the id passed
        ' to CopyFromCase.
        AddHandler frm.CopyCase, AddressOf CopyFromCase
        CenterMdiWindow(frm)
        frm.Show()
    End Sub

    ' shows every field of the chosen case but the keys; Save writes them to this case
    Private Sub CopyFromCase(ByVal CaseId As Integer)
        Dim tbl As New DataTable
        Dim dr As SqlDataReader = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, "SELECT * FROM cases WHERE patient_id = @patient_id AND case_id = @case_id",
                                                         Prm("@patient_id", _PatientId), Prm("@case_id", CaseId))
        tbl.Load(dr)
        dr.Close()
        ' If the chosen case no longer exists, the form is left untouched.
        If tbl.Rows.Count = 0 Then Exit Sub
        ' bDoingCopy is raised only while bound controls are being overwritten.
        bDoingCopy = True
        For Each c As Control In AllControls(Me)
            Dim sCol As String = If(TypeOf c Is IswBound, CType(c, IswBound).ZBoundColumn(ZTableName), "")
            ' A control that is not IswBound gets an empty column and is skipped, and so is any
            ' column absent from the result. The patient id and case id boxes are excluded so that
            ' this case keeps its own keys.
            If sCol <> "" AndAlso tbl.Columns.Contains(sCol) AndAlso c IsNot txtPatientId AndAlso c IsNot txtCaseId Then CType(c, IswBound).ZShow(tbl.Rows(0)(sCol))
        Next
        bDoingCopy = False
        ' The names are unbound and derive from the copied type and id fields, so they are
        ' refreshed afterwards.
        ShowNames()
    End Sub

    ' the statement of this case
    Private Sub pbPrintCase_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbPrintCase.Click
        ' The case list holds just this patient and case.
        Dim aCases As New ArrayList From {New SchedulerShared.PatientCaseStruct With {.PatientId = _PatientId, .CaseId = _caseId}}
        Dim frm As New SchedulerShared.ReportViewer(SchedulerShared.ReportViewer.ReportType.sm_PastDueStatements_2, _PatientId, 0, 0, "", "", _caseId, Nothing, Nothing, 0, 0, 0, 0, 0, 0, aCases, Nothing)
        CenterMdiWindow(frm)
        frm.Show()
    End Sub

    Private Sub ContextMenu1_Popup(ByVal sender As Object, ByVal e As EventArgs) Handles ContextMenu1.Popup
        miDeleteVisit.Enabled = ipCaseSummary.Ink.Strokes.Count > 0
    End Sub

    Private Sub miDeleteVisit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles miDeleteVisit.Click
        ipCaseSummary.Ink.DeleteStrokes()
        ' Invalidate repaints the control, so the removed strokes disappear at once.
        ipCaseSummary.Invalidate()
    End Sub
#End Region

End Class
