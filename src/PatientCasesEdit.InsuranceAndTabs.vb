Imports melralin.solutions.globals.swglobals
Imports melralin.solutions.swWindowControls

Partial Public Class PatientCasesEdit
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave

#Region "Insurance slots"
    ' the fields of an insurance slot, by the name of slot 1's control
    Private Shared ReadOnly aSlotFields() As String = {"cmbInsurance", "txtPolicy", "txtGroupNo", "txtGroupName", "dtpInsEffectiveDt", "dtpInsThruDt", "dtpSignatureOnFile",
        "cbReleaseSignature", "cbAcceptAssignment", "txtClaimNo", "txtCopay", "txtInsured", "txtInsuredType", "txtInsuredId", "cmbAutoPlace", "txtDeductible", "cmbPayType",
        "txtCoverage", "cmbRelationToIns"}

    ' the control of slot n (slot 1 and the guarantor, 0, have no number)
    Private Function Field(ByVal sName As String, ByVal n As Integer) As Control
        ' Slots 1 and 0 use the bare name and slots 2 to 4 add their number, so Field("txtPolicy",
        ' 3) finds txtPolicy3 and Field("txtGuarantor", 0) finds txtGuarantor. The search covers
        ' nested controls and takes the first match. A name with no control raises
        ' IndexOutOfRangeException.
        Return Controls.Find(sName & If(n > 1, n.ToString, ""), True)(0)
    End Function

    ' the slot of a numbered button or box (none: slot 1)
    Private Shared Function SlotOf(ByVal sender As Object) As Integer
        ' Only the last character counts, so pbDetails1 and cmbInsurance give 1 and cmbInsurance3
        ' gives 3. This works for single-digit slot numbers only.
        Dim c As Char = CType(sender, Control).Name.Last
        Return If(Char.IsDigit(c), CInt(Val(c)), 1)
    End Function

    Private Sub ShowDetails(ByVal n As Integer)
        ' Keeps the slot number in _CurrentInsurancePanel and raises that slot's group box above
        ' the others. An n outside 1 to 4 makes Choose return Nothing, and the cast call fails.
        _CurrentInsurancePanel = n
        CType(Choose(n, gbDetails1, gbDetails2, gbDetails3, gbDetails4), Control).BringToFront()
    End Sub

    Private Sub pbDetails1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbDetails1.Click, pbDetails2.Click, pbDetails3.Click, pbDetails4.Click
        ShowDetails(SlotOf(sender))
    End Sub

    Private Sub cmbInsurance_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbInsurance.Click, cmbInsurance.SelectedIndexChanged,
            cmbInsurance2.Click, cmbInsurance2.SelectedIndexChanged, cmbInsurance3.Click, cmbInsurance3.SelectedIndexChanged, cmbInsurance4.Click, cmbInsurance4.SelectedIndexChanged
        ' Combo changes made while loading, clearing, swapping or copying don't switch the shown
        ' panel.
        If bLoadComplete AndAlso Not bDeletingInsurnace AndAlso Not bDoingCopy Then ShowDetails(SlotOf(sender))
    End Sub

    Private Sub pbDeleteIns_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbDeleteIns.Click, pbDeleteIns2.Click, pbDeleteIns3.Click, pbDeleteIns4.Click
        ' The flag is held while the fields are cleared, so the insurance and relation handlers
        ' ignore the changes this causes.
        bDeletingInsurnace = True
        For Each s As String In aSlotFields
            CType(Field(s, SlotOf(sender)), IswBound).ZShow(DBNull.Value)
        Next
        bDeletingInsurnace = False
    End Sub

    ' the first Switch marks a slot, the Switch of another slot swaps the two
    Private Sub pbSwitch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbSwitch.Click, pbSwitch2.Click, pbSwitch3.Click, pbSwitch4.Click
        Dim n As Integer = SlotOf(sender)
        ' SwitchButtonPressed holds the marked slot as text and is empty when none is marked. For
        ' example, Switch2 marks "2" in yellow, then Switch4 swaps slots 2 and 4 and clears the
        ' mark.
        If SwitchButtonPressed = "" Then
            SwitchButtonPressed = n.ToString
            CType(sender, Control).BackColor = Color.Yellow
            Exit Sub
        End If
        Dim m As Integer = CInt(SwitchButtonPressed)
        SwitchButtonPressed = ""
        CType(Choose(m, pbSwitch, pbSwitch2, pbSwitch3, pbSwitch4), Control).ResetBackColor()
        ' Pressing the marked slot's own button again only unmarks it.
        If m = n Then Exit Sub
        bDeletingInsurnace = True
        For Each s As String In aSlotFields
            Dim b1 As IswBound = CType(Field(s, m), IswBound), b2 As IswBound = CType(Field(s, n), IswBound)
            ' Slot m's value is read before it is overwritten, so each field is exchanged rather
            ' than duplicated.
            Dim v As Object = b1.ZRead(GetType(Object))
            b1.ZShow(b2.ZRead(GetType(Object)))
            b2.ZShow(v)
        Next
        bDeletingInsurnace = False
    End Sub

    Private Sub pbGetInsured1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbGetInsured1.Click, pbGetInsured2.Click, pbGetInsured3.Click, pbGetInsured4.Click, pbGetGuarantor.Click
        ' The guarantor button means slot 0. The lambda captures n, so a GetInsured window fills
        ' the slot that opened it even when several are open.
        Dim n As Integer = If(sender Is pbGetGuarantor, 0, SlotOf(sender))
        Dim frm As New GetInsured
        AddHandler frm.InsuredSelected, Sub(sType As String, nId As Integer, sName As String, nCaseId As Integer) SetInsured(n, sType, nId.ToString, sName)
        CenterMdiWindow(frm)
        frm.Show()
    End Sub

    Private Sub pbRemoveGuarantor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbRemoveGuarantor.Click
        SetInsured(0, "", "", "")
    End Sub

    Private Sub SetInsured(ByVal n As Integer, ByVal sType As String, ByVal sId As String, ByVal sName As String)
        ' The guarantor uses txtGuarantor, txtGuarantorType and txtGuarantorId; slots use
        ' txtInsured, txtInsuredType and txtInsuredId plus their number. Passing empty strings
        ' clears all three.
        Dim s As String = If(n = 0, "txtGuarantor", "txtInsured")
        Field(s, n).Text = sName
        Field(s & "Type", n).Text = sType
        Field(s & "Id", n).Text = sId
    End Sub

    ' the patient is the insured of his own policy
    Private Sub cmbRelationToIns_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbRelationToIns.SelectedIndexChanged,
            cmbRelationToIns2.SelectedIndexChanged, cmbRelationToIns3.SelectedIndexChanged, cmbRelationToIns4.SelectedIndexChanged
        ' Only a user's choice of "Self" fills the slot; the same load, clear and copy flags apply
        ' here.
        If bLoadComplete AndAlso Not bDeletingInsurnace AndAlso Not bDoingCopy AndAlso CType(sender, ComboBox).Text = "Self" Then
            SetInsured(SlotOf(sender), "Patient", _PatientId.ToString, PersonName("Patient", _PatientId.ToString))
        End If
    End Sub
#End Region

#Region "Main, history, accident and kiosk tabs"
    Private Sub btnReferralSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReferralSearch.Click
        Dim frm As New GetInsured
        AddHandler frm.InsuredSelected, AddressOf ReferralSelected
        CenterMdiWindow(frm)
        frm.Show()
        ' Set after Show, so the search opens on non-patients.
        frm.rbNonPatient.Checked = True
    End Sub

    ' referrals are the contacts (guarantor) that GetInsured finds and adds
    Private Sub ReferralSelected(ByVal sType As String, ByVal nId As Integer, ByVal sName As String, ByVal nCaseId As Integer)
        If sType <> "NonPatient" Then Exit Sub
        ' The combo is reloaded before selecting, so a contact just added in GetInsured is there
        ' to select. Selections of other types are ignored.
        cmbReferredBy.LoadComboBox()
        cmbReferredBy.SelectedValue = nId
    End Sub

    Private Sub txtVisitsAllowed_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtVisitsAllowed.Leave
        ' Entering visits allowed turns on the start-count date at today; an already checked date
        ' keeps its value.
        If txtVisitsAllowed.Text.Trim <> "" AndAlso Not dtpStartVisitCount.Checked Then
            dtpStartVisitCount.Checked = True
            dtpStartVisitCount.Value = Today
        End If
    End Sub

    Private Sub pbHistoryAssist_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbHistoryAssist.Click
        Dim aText As New List(Of String)
        If txtChiefComplaint.Text.Trim <> "" Then aText.Add("Chief complaint: " & txtChiefComplaint.Text.Trim & ".")
        ' Row 0 is the header; each condition in column 2 becomes its own sentence.
        For r As Integer = 1 To fgCondition.Rows.Count - 1
            If sNullToEmpty(fgCondition(r, 2)) <> "" Then aText.Add(sNullToEmpty(fgCondition(r, 2)) & ".")
        Next
        AddText(txtMedicalHistory, aText)
    End Sub

    Private Sub pbAccidentAssist_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbAccidentAssist.Click
        Dim aText As New List(Of String)
        If dtpAccidentDt.Checked Then aText.Add("Date of accident: " & dtpAccidentDt.Value.ToShortDateString & ".")
        ' A checked SwCheckBox1 adds "(auto accident)" after the type.
        If cmbAccidentType.Text <> "" Then aText.Add("Type of accident: " & cmbAccidentType.Text & If(SwCheckBox1.Checked, " (auto accident)", "") & ".")
        If cmbWorkActivity.Text <> "" Then aText.Add("Work activity: " & cmbWorkActivity.Text & ".")
        AddText(txtAccidentDesc, aText)
    End Sub

    Private Shared Sub AddText(ByVal txt As TextBox, ByVal aText As List(Of String))
        ' The existing text, trimmed at the end, and the new sentences are joined by single spaces
        ' with empty pieces dropped, so an empty box gets no leading space. Each click appends
        ' again.
        txt.Text = String.Join(" ", {txt.Text.TrimEnd}.Concat(aText).Where(Function(s) s <> ""))
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Each tab's setup runs only once. The insurance tab shows slot 1, and the kiosk tab sets
        ' the three day boxes from their pickers by calling the handler for each.
        If TabControl1.SelectedTab Is tpInsurance AndAlso Not bInsuranceTabOpenedAlready Then
            bInsuranceTabOpenedAlready = True
            ShowDetails(1)
        ElseIf TabControl1.SelectedTab Is tpKiosk AndAlso Not bKioskTabOpenedAlready Then
            bKioskTabOpenedAlready = True
            dtpOutcome1After_ValueChanged(dtpOutcome1After, EventArgs.Empty)
            dtpOutcome1After_ValueChanged(dtpOutcome2After, EventArgs.Empty)
            dtpOutcome1After_ValueChanged(dtpOutcome3After, EventArgs.Empty)
        End If
    End Sub

    ' "then every n days" counts from the outcome's date
    Private Sub dtpOutcome1After_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dtpOutcome1After.ValueChanged, dtpOutcome2After.ValueChanged, dtpOutcome3After.ValueChanged
        Dim dtp As DateTimePicker = CType(sender, DateTimePicker)
        ' Character 10 of the name is the outcome number: dtpOutcome2After picks txtOutcomeDays2.
        ' The box is enabled only while its picker is checked.
        CType(Choose(CInt(Val(dtp.Name.Substring(10, 1))), txtOutcomeDays1, txtOutcomeDays2, txtOutcomeDays3), Control).Enabled = dtp.Checked
    End Sub
#End Region

End Class
