' Lets the user assign up to four diagnosis pointers to each charge on one visit. LoadDiagnosis
' reads the visit's diagnoses into parallel lists and a combo string, and LoadCharges then fills
' the grid from the passed charge list, turning stored diagnostic ids into display text. After
' each edit, the text in columns 5–8 is mapped back to ids in columns 9–12. On save, origin 1
' rebuilds a charge list and raises DiagnosisPointing; any other origin audits the current
' pointers and then inserts, updates or deletes rows in phys_exam_charges.
Imports Melralin.Solutions.swdbhelper.dbHelper
Imports Melralin.Solutions.globals.swglobals
Imports C1.Win.C1FlexGrid

Public Class DXPointing
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave

    ''' <summary>
    ''' Pipe-delimited entries used as the grid ComboList for the diagnosis columns; LoadDiagnosis
    ''' ends it with a single-space entry so a pointer can be cleared.
    ''' </summary>
    Dim DiagnosisList As String
    ''' <summary>
    ''' DiagnosticId, ExternalDiagnosticId, Code and CodeIsICD10 are parallel lists filled together,
    ''' so index i in each refers to the same diagnosis; Code holds the "code - description" display
    ''' text, not the bare code.
    ''' </summary>
    Dim DiagnosticId As New ArrayList
    Dim ExternalDiagnosticId As New ArrayList
    Dim Code As New ArrayList
    Dim CodeIsICD10 As New ArrayList
    Dim CptCount As String = "1|2|3|4|5|6|7|8|9|10|"
    ''' <summary>
    ''' Choices for the action column on rows styled NotFoundOnChargeScreen: "Remove" or a blank
    ''' entry.
    ''' </summary>
    Dim ActionListRemove As String = "Remove| |"
    Dim ActionListAdd As String = "Add| |"
    ''' <summary>
    ''' Comma-separated external diagnostic ids, in the same order as the other diagnosis lists.
    ''' </summary>
    Dim DiagnosisExportList As String = ""
    Private _VisitId As Integer
    Private _Origin As Integer
    Private _Charges As ArrayList
    ''' <summary>
    ''' Cleared and refilled from the grid on each origin-1 save, then passed out through
    ''' DiagnosisPointing.
    ''' </summary>
    Private ReturnCharges As New ArrayList
    Public PatientId As Integer
    Public CaseId As Integer

    Public Event DiagnosisPointing(ByVal Charges As ArrayList, ByVal UpdateMissingCharges As Boolean)

    ''' <summary>
    ''' Charges is only stored here and read later by LoadCharges; the service date is shown as text
    ''' in MM/dd/yyyy form.
    ''' </summary>
    Public Sub New(ByVal Origin As Integer, ByVal VisitId As Integer, ByVal ServiceDate As DateTime, ByRef Charges As ArrayList)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        _Origin = Origin
        txtDateOfService.Text = ServiceDate.ToString("MM/dd/yyyy")
        ' Add any initialization after the InitializeComponent() call.
        _Charges = Charges
        _VisitId = VisitId
        bManualSave = True
    End Sub

    ''' <summary>
    ''' The two row styles must exist before LoadCharges assigns them, and LoadDiagnosis must run
    ''' first because GetCode searches the lists it fills; otherwise every pointer cell would load
    ''' blank.
    ''' </summary>
    Public Overrides Function LoadComplete(ByVal bnew As Boolean) As Boolean
        ZTableName = "XXX"
        fgSelected.Styles.EmptyArea.BackColor = Color.White
        fgSelected.Styles.Add("NotFoundOnVisit")
        fgSelected.Styles("NotFoundOnVisit").BackColor = Color.LightGreen
        fgSelected.Styles.Add("NotFoundOnChargeScreen")
        fgSelected.Styles("NotFoundOnChargeScreen").BackColor = Color.LightYellow
        LoadDiagnosis()
        LoadCharges()
    End Function

    Public Overrides Function SaveComplete() As Boolean
        ' For origin 1 nothing is written to the database here; the caller receives the rebuilt
        ' charges together with the copy-missing-charges checkbox state.
        If _Origin = 1 Then 'payment screen, save to charge list array that was passed in
            LoadUpdatedDxPointers()
            RaiseEvent DiagnosisPointing(ReturnCharges, cbCopyMissingCharges.Checked)
        Else 'activity/visit tracker, save to database
            UpdateVisitDiagnosisPointers()
        End If
    End Function

    ''' <summary>
    ''' Each charge becomes one row: columns 0–4 hold the charge itself, 5–8 the pointer display
    ''' text and 9–12 the raw diagnostic ids. For example, if ICD2 is "0", column 6 stays blank and
    ''' column 10 holds "0". An id that is not among the visit's diagnoses also gets a blank text
    ''' cell, because GetCode returns "", but its id is still kept.
    ''' </summary>
    Public Sub LoadCharges()
        Dim Charge As melralin.solutions.globals.swglobals.structChargeDiagPointing
        Dim Row As Row
        For Each Charge In _Charges
            Row = fgSelected.Rows.Add()
            fgSelected(Row.Index, 0) = Charge.CptCodeId
            fgSelected(Row.Index, 1) = Charge.Code
            fgSelected(Row.Index, 2) = Charge.AltCode
            fgSelected(Row.Index, 3) = Charge.Description
            fgSelected(Row.Index, 4) = Charge.ItemCount
            fgSelected(Row.Index, "colType") = Charge.Type

            Dim DiagnosticId As String
            Dim strCode As String
            DiagnosticId = Charge.ICD1
            If DiagnosticId <> "0" Then
                strCode = GetCode(DiagnosticId)
                fgSelected(Row.Index, 5) = strCode
            End If
            fgSelected(Row.Index, 9) = DiagnosticId

            DiagnosticId = Charge.ICD2
            If DiagnosticId <> "0" Then
                strCode = GetCode(DiagnosticId)
                fgSelected(Row.Index, 6) = strCode
            End If
            fgSelected(Row.Index, 10) = DiagnosticId

            DiagnosticId = Charge.ICD3
            If DiagnosticId <> "0" Then
                strCode = GetCode(DiagnosticId)
                fgSelected(Row.Index, 7) = strCode
            End If
            fgSelected(Row.Index, 11) = DiagnosticId

            DiagnosticId = Charge.ICD4
            If DiagnosticId <> "0" Then
                strCode = GetCode(DiagnosticId)
                fgSelected(Row.Index, 8) = strCode
            End If
            fgSelected(Row.Index, 12) = DiagnosticId

            If Charge.NotFoundOnVisitCharges = True Then
                Row.Style = fgSelected.Styles("NotFoundOnVisit")
            End If

            Row("colAction") = ""
            ' This style is set after the NotFoundOnVisit one, so a charge with both flags shows
            ' yellow and starts with the Remove action.
            If Charge.NotFoundOnChargeScreen = True Then
                Row.Style = fgSelected.Styles("NotFoundOnChargeScreen")
                Row("colAction") = "Remove"
            End If

        Next
    End Sub

    Private Sub fgSelected_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgSelected.BeforeEdit
        ' The combo is cleared first so the list from a previously edited cell does not carry over
        ' to a column that should not have one.
        fgSelected.ComboList = Nothing
        If e.Col >= 5 And e.Col <= 8 Then
            fgSelected.ComboList = DiagnosisList 'set diagnosis combo before allowing edit
        End If

        ' Only yellow rows get the Remove/blank list for the action column; other rows get no
        ' combo here.
        If fgSelected.Cols(e.Col).Name = "colAction" Then
            If fgSelected.Rows(e.Row).Style IsNot Nothing Then
                If fgSelected.Rows(e.Row).Style.Name = "NotFoundOnChargeScreen" Then
                    fgSelected.ComboList = ActionListRemove 'set action combo list before allowing edit
                End If
            End If
        End If

    End Sub

    Private Sub fgSelected_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgSelected.AfterEdit
        UpdateSelectedDiagnosis(e.Row)
    End Sub

    ''' <summary>
    ''' Recomputes all four hidden ids from their text cells, whichever column was edited. Nothing,
    ''' "" and the single-space combo entry all map to "0", and text not found in Code maps to the
    ''' string "null".
    ''' </summary>
    Private Sub UpdateSelectedDiagnosis(ByVal SelRow As Integer)

        If fgSelected(SelRow, 5) <> Nothing And fgSelected(SelRow, 5) <> "" And fgSelected(SelRow, 5) <> " " Then
            fgSelected(SelRow, 9) = GetDiagnosticId(fgSelected(SelRow, 5))
        Else
            fgSelected(SelRow, 9) = "0"
        End If

        If fgSelected(SelRow, 6) <> Nothing And fgSelected(SelRow, 6) <> "" And fgSelected(SelRow, 6) <> " " Then
            fgSelected(SelRow, 10) = GetDiagnosticId(fgSelected(SelRow, 6))
        Else
            fgSelected(SelRow, 10) = "0"
        End If

        If fgSelected(SelRow, 7) <> Nothing And fgSelected(SelRow, 7) <> "" And fgSelected(SelRow, 7) <> " " Then
            fgSelected(SelRow, 11) = GetDiagnosticId(fgSelected(SelRow, 7))
        Else
            fgSelected(SelRow, 11) = "0"
        End If

        If fgSelected(SelRow, 8) <> Nothing And fgSelected(SelRow, 8) <> "" And fgSelected(SelRow, 8) <> " " Then
            fgSelected(SelRow, 12) = GetDiagnosticId(fgSelected(SelRow, 8))
        Else
            fgSelected(SelRow, 12) = "0"
        End If

    End Sub

    ''' <summary>
    ''' Linear search by display text; the first match wins, so duplicate display text always
    ''' resolves to the earlier diagnosis.
    ''' </summary>
    Private Function GetDiagnosticId(ByVal DiagCode As String) As String
        Dim count As Integer
        For count = 0 To Code.Count - 1
            If DiagCode = Code(count) Then
                Return DiagnosticId(count)
            End If
        Next
        Return "null"
    End Function

    Public Sub LoadDiagnosis()
        Dim strSQL As String

        ' The order by sequence_no sets the order of the combo entries and of the parallel lists.
        strSQL = "select a.diagnostic_id, b.code, b.description, b.category, b.external_diagnostic_id, is_icd10 " _
            & " from phys_exam_diagnosis a,diagnostic_codes b " _
            & " where visit_id = " & _VisitId.ToString & " and a.diagnostic_id = b.diagnostic_id" _
            & " order by sequence_no"
        Dim drListItems As SqlClient.SqlDataReader = ExecuteReader(gDBConnection1, CommandType.Text, strSQL)
        Do While drListItems.Read
            ' Given two diagnoses, the list ends up as "A - descA|B - descB| |" after the trailing
            ' blank entry is added below.
            DiagnosisList = DiagnosisList & drListItems("code").ToString & " - " & drListItems("description").ToString & "|"
            Code.Add(drListItems("code").ToString & " - " & drListItems("description").ToString)
            DiagnosticId.Add(drListItems("diagnostic_id").ToString)
            ' intNullToEmpty is applied to the external id before it is stored or exported, so
            ' null database values go through that helper.
            ExternalDiagnosticId.Add(intNullToEmpty(drListItems("external_diagnostic_id")).ToString)
            CodeIsICD10.Add(sNullToEmpty(drListItems("is_icd10")))
            If DiagnosisExportList = "" Then
                DiagnosisExportList = intNullToEmpty(drListItems("external_diagnostic_id")).ToString
            Else
                DiagnosisExportList = DiagnosisExportList & "," & intNullToEmpty(drListItems("external_diagnostic_id")).ToString
            End If
        Loop
        DiagnosisList = DiagnosisList & " |"
        drListItems.Close()

    End Sub

    ''' <summary>
    ''' Reverse of GetDiagnosticId, mapping an id to its display text and returning "" when the id
    ''' is not among the visit's diagnoses.
    ''' </summary>
    Private Function GetCode(ByVal icd As String) As String
        Dim count As Integer
        For count = 0 To Code.Count - 1
            If icd = DiagnosticId.Item(count) Then
                Return Code.Item(count)
            End If
        Next
        Return ""
    End Function

    Private Sub LoadUpdatedDxPointers()
        'looks at data on screen selected charge grid and updates array list
        'which can then be returned to charge screen
        Dim Charge As melralin.solutions.globals.swglobals.structChargeDiagPointing
        ' Charge is a reused structure, so assigning Nothing for each row resets every field and
        ' keeps values from the previous row from leaking in.
        ReturnCharges.Clear()
        For Each Row As Row In fgSelected.Rows
            ' Row 0 is the header; rows with an empty first cell are skipped.
            If Row.Index > 0 And Row(0) <> Nothing Then 'not the Header and have data in row
                Charge = Nothing
                Charge.CptCodeId = CInt(Row(0))
                Charge.Code = CStr(Row(1))
                Charge.AltCode = CStr(Row(2))
                Charge.Description = CStr(Row(3))
                Charge.ItemCount = CStr(Row(4))
                ' An ICD field is set only when its display cell has a value; otherwise it keeps
                ' the default left by the reset.
                If Row(5) <> Nothing Then Charge.ICD1 = CInt(Row(9))
                If Row(6) <> Nothing Then Charge.ICD2 = CInt(Row(10))
                If Row(7) <> Nothing Then Charge.ICD3 = CInt(Row(11))
                If Row(8) <> Nothing Then Charge.ICD4 = CInt(Row(12))
                Charge.MismatchAction = CStr(Row("colAction"))
                ReturnCharges.Add(Charge)
            End If
        Next
    End Sub


    Private Sub UpdateVisitDiagnosisPointers()
        'looks at data on screen selected charge grid and updates the visit charges
        Dim BadCptIds As String = ""
        Dim strChargeInsert As String
        Dim icd_1, icd_2, icd_3, icd_4 As String


        ' Must run before any writes so that the audit records the pointers as they were before
        ' this save.
        BuildDiagnosisPointersAudit()       'this gets current data before updating the db

        For Each Row As Row In fgSelected.Rows
            If Row.Index > 0 And Row(0) <> Nothing Then 'not the Header and have data in row

                ' Removed rows are only collected here and deleted in one statement after the
                ' loop; they are never upserted.
                If Row("colAction") = "Remove" Then 'cpt code does not exist is list of codes on visit, to be deleted
                    If BadCptIds = "" Then
                        BadCptIds = Row(0).ToString
                    Else
                        BadCptIds = BadCptIds & "," & Row(0).ToString
                    End If
                    Continue For
                End If

                ' Only rows of type "Billing" are written; rows of other types are neither
                ' upserted nor deleted unless marked Remove.
                If Row("colType").ToString = "Billing" Then
                    icd_1 = "null"
                    icd_2 = "null"
                    icd_3 = "null"
                    icd_4 = "null"
                    ' An id of "" or "0" is written as SQL null.
                    If Row(9).ToString <> "" And Row(9).ToString <> "0" Then icd_1 = Row(9).ToString
                    If Row(10).ToString <> "" And Row(10).ToString <> "0" Then icd_2 = Row(10).ToString
                    If Row(11).ToString <> "" And Row(11).ToString <> "0" Then icd_3 = Row(11).ToString
                    If Row(12).ToString <> "" And Row(12).ToString <> "0" Then icd_4 = Row(12).ToString

                    ' Upsert in one batch. For cpt id 12 with count 1 and ids 5,0,0,0, a visit
                    ' that lacks the charge gets the values (visit,12,1,5,null,null,null,1); an
                    ' existing row has its count and four pointers updated instead, and
                    ' row_version is not changed.
                    strChargeInsert = "if not exists (select * from phys_exam_charges where visit_id = " & _VisitId.ToString & " and cpt_code_id = " & Row(0).ToString & ")"
                    strChargeInsert = strChargeInsert & " begin "
                    strChargeInsert = strChargeInsert & " insert into phys_exam_charges (visit_id, cpt_code_id, item_count, icd_1, icd_2, icd_3, icd_4, row_version) values ("
                    strChargeInsert = strChargeInsert & _VisitId.ToString & "," & Row(0).ToString & "," & Row(4).ToString & "," & icd_1 & "," & icd_2 & "," & icd_3 & "," & icd_4 & ",1) "
                    strChargeInsert = strChargeInsert & " end "
                    strChargeInsert = strChargeInsert & " else "
                    strChargeInsert = strChargeInsert & " begin "
                    strChargeInsert = strChargeInsert & " update phys_exam_charges set item_count = " & Row(4).ToString & ", icd_1 = " & icd_1 & ", icd_2 = " & icd_2 & ", icd_3 = " & icd_3 & ", icd_4 = " & icd_4
                    strChargeInsert = strChargeInsert & " where visit_id = " & _VisitId.ToString & " and cpt_code_id = " & Row(0).ToString
                    strChargeInsert = strChargeInsert & " end "
                    ExecuteNonQuery(gDBConnection1, CommandType.Text, strChargeInsert)
                End If
            End If

        Next

        If BadCptIds <> "" Then
            'delete charges from phys_exam_charge that are not in billable items (code items no longer on visit)
            strChargeInsert = "delete from phys_exam_charges where visit_id = " & _VisitId.ToString & " and cpt_code_id in (" & BadCptIds & ")"
            ExecuteNonQuery(gDBConnection1, CommandType.Text, strChargeInsert)
        End If
    End Sub

    ''' <summary>
    ''' Builds one audit text from the charges currently stored for the visit, one line per charge,
    ''' then writes it with AuditInsert only if at least one charge was found.
    ''' </summary>
    Private Sub BuildDiagnosisPointersAudit()
        Dim AuditData As String = ""
        Dim strDiagnosisPointersSql As String
        Dim drPointers As SqlClient.SqlDataReader
        Dim strCode As String
        Dim icd1, icd2, icd3, icd4 As String

        strDiagnosisPointersSql = "select cpt_code, icd_1, icd_2, icd_3, icd_4 from phys_exam_charges a, cpt_codes b where a.visit_id = " & _VisitId.ToString & " and a.cpt_code_id = b.cpt_code_id "
        drPointers = ExecuteReader(gDBConnection1, CommandType.Text, strDiagnosisPointersSql)
        Do While drPointers.Read
            strCode = sNullToEmpty(drPointers("cpt_code")) 'charge code
            icd1 = GetICDCode(intNullToEmpty(drPointers("icd_1"))) 'diagnosis pointers
            icd2 = GetICDCode(intNullToEmpty(drPointers("icd_2")))
            icd3 = GetICDCode(intNullToEmpty(drPointers("icd_3")))
            icd4 = GetICDCode(intNullToEmpty(drPointers("icd_4")))

            If AuditData = "" Then
                AuditData = "CPT Code: " & strCode
            Else
                AuditData = AuditData & vbCrLf & "CPT Code: " & strCode
            End If
            Dim Separator As String = " "
            ' The first non-empty pointer follows a space and later ones follow ";", so gaps are
            ' skipped cleanly: icd1 empty, icd2 "A" and icd3 "B" give "CPT Code: X A;B".
            If icd1 <> "" Then AuditData = AuditData & Separator & icd1 : Separator = ";"
            If icd2 <> "" Then AuditData = AuditData & Separator & icd2 : Separator = ";"
            If icd3 <> "" Then AuditData = AuditData & Separator & icd3 : Separator = ";"
            If icd4 <> "" Then AuditData = AuditData & Separator & icd4
        Loop
        drPointers.Close()
        If AuditData <> "" Then
            AuditInsert(ZScreenId, PatientId, CaseId, _VisitId, "Diagnosis Pointers", AuditData, "", "", "M")
        End If
    End Sub
    ''' <summary>
    ''' Returns only the code column for an id and never queries for an id of 0; it uses
    ''' gDBConnection2 because drPointers is still open on gDBConnection1 while this runs.
    ''' </summary>
    Private Function GetICDCode(ByVal DiagnosticId As Integer) As String
        Dim strCode As String = ""
        If DiagnosticId = 0 Then Return ""

        Dim strSQL As String = "select code, description from diagnostic_codes where diagnostic_id = " & DiagnosticId.ToString
        Dim drCodes As SqlClient.SqlDataReader = ExecuteReader(gDBConnection2, CommandType.Text, strSQL)
        If drCodes.Read Then
            strCode = sNullToEmpty(drCodes("code"))
        End If
        drCodes.Close()
        Return strCode
    End Function
End Class
