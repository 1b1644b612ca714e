Imports melralin.solutions.globals.swglobals
Imports melralin.solutions.chirowrite.patient

' The case screen (PatientCasesEdit) and the windows it opens, on the SQL Server stand-in.
Public Class CaseTests
    Inherits FormTests

#Region "Helpers"
    ' a patient "Case Tester" with case 1
    Private Shared Function NewPatient() As Integer
        ' Every test starts from an active case 1 described "Back". A second case, where needed,
        ' is inserted by the test itself.
        Dim n As Integer = TestHelpers.NewPatient("Case", "Tester")
        Exec("INSERT INTO cases (patient_id, case_id, case_type_id, case_description, status) VALUES (@p0, 1, 1, 'Back', 'Active')", n)
        Return n
    End Function

    Private Shared Function NewRow(ByVal sTable As String, ByVal sKey As String, ByVal sName As String) As Integer
        Dim n As Integer = GetKey(sTable, sKey)
        ' Guarantor rows get first name 'Gus' and a last name of sName plus the key; other tables
        ' get only name. For example, insurance key 7 with "Acme" stores "Acme7". The key suffix
        ' is what lets name searches and list lookups find the test's own row.
        Exec("INSERT INTO " & sTable & " (" & sKey & ", " & If(sTable = "guarantor", "first_name, last_name", "name") & ") VALUES (@p0, " & If(sTable = "guarantor", "'Gus', ", "") & "@p1)", n, sName & n)
        Return n
    End Function

    Private Shared Function Open(ByVal nPatientId As Integer, ByVal nCaseId As Integer) As PatientCasesEdit
        ' Case id 0 opens the screen on a new, unsaved case.
        Return Show(New PatientCasesEdit(nPatientId, nCaseId))
    End Function

    Private Shared Function Txt(ByVal f As Form, ByVal sName As String) As String
        Return Ctl(Of Control)(f, sName).Text
    End Function

    Private Shared Function Ink(ByVal f As Form) As Microsoft.Ink.InkPicture
        Return Ctl(Of Microsoft.Ink.InkPicture)(f, "ipCaseSummary")
    End Function

    Private Shared Function Grid(ByVal f As Form) As C1.Win.C1FlexGrid.C1FlexGrid
        ' Row 0 of this grid is its header, so one condition makes Rows.Count 2 and none makes it
        ' 1.
        Return Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "fgCondition")
    End Function
#End Region

    <Fact>
    Public Sub ANewCaseGetsItsKeyAndRaisesPopulate()
        Dim nPatient As Integer = NewPatient()
        Dim f As PatientCasesEdit = Open(nPatient, 0)
        Dim nPopulate As Integer = 0
        ' The handler is attached after the form has opened, so only the save below can raise the
        ' count.
        AddHandler f.Populate, Sub() nPopulate += 1
        ' Conditions cannot be added until the new case has been saved.
        Assert.False(Ctl(Of Button)(f, "pbNewCondition").Enabled)
        Ctl(Of TextBox)(f, "txtCaseDescription").Text = "Neck"
        Ctl(Of ComboBox)(f, "cmbType").SelectedValue = 2
        ' Saving assigns a case id other than 1, shows it in txtCaseId, makes it the current case
        ' and raises Populate once.
        Assert.True(f.SaveForm())
        Dim nCase As Integer = CInt(Value("SELECT case_id FROM cases WHERE patient_id = @p0 AND case_description = 'Neck' AND case_type_id = 2", nPatient))
        Assert.NotEqual(1, nCase)
        Assert.Equal(nCase.ToString, Txt(f, "txtCaseId"))
        Assert.Equal(nCase, gnCurrentCaseId)
        Assert.Equal(1, nPopulate)
    End Sub

    <Fact>
    Public Sub OpeningACaseFillsTheNamesTheDeductibleMetAndTheLists()
        Dim nPatient As Integer = NewPatient()
        Dim nGuarantor As Integer = NewRow("guarantor", "guarantor_id", "Guard")
        Dim nIns As Integer = NewRow("insurance", "insurance_id", "Acme")
        ' Insured 1 and the guarantor are the same non-patient guarantor row, and insured 2 is the
        ' patient. The deductible year starts 1/15/2024.
        Exec("UPDATE cases SET insured_type = 'NonPatient', insured_id = @p1, insured_type2 = 'Patient', insured_id2 = @p0, guarantor_type = 'NonPatient', guarantor_id = @p1, " &
             "deductible = 500, deductible_start_dt = @p2, accident_dt = @p2 WHERE patient_id = @p0 AND case_id = 1", nPatient, nGuarantor, #1/15/2024#)
        Exec("INSERT INTO patient_external_deductibles (deductible_id, patient_id, case_id, effective_dt, description, amt) VALUES (@p0, @p1, 1, @p2, 'Elsewhere', @p3)",
             GetKey("patient_external_deductibles", "deductible_id"), nPatient, #3/1/2024#, 100D)
        ' With the year starting 1/15/2024, only the 100 dated 3/1/2024 counts toward the
        ' deductible met. The 40 dated 2/1/2025 lies past the year.
        Exec("INSERT INTO patient_external_deductibles (deductible_id, patient_id, case_id, effective_dt, description, amt) VALUES (@p0, @p1, 1, @p2, 'Next year', @p3)",
             GetKey("patient_external_deductibles", "deductible_id"), nPatient, #2/1/2025#, 40D)
        Exec("INSERT INTO patient_condition (patient_id, case_id, condition_id, start_dt, onset_initial_dt_type, onset_initial_dt) VALUES (@p0, 1, @p1, @p2, 'Onset Date', @p3)",
             nPatient, GetKey("patient_condition", "condition_id"), #1/20/2024#, #1/10/2024#)
        Exec("INSERT INTO patient_prior_auth (patient_id, case_id, prior_auth_id, insurance_id, auth_no, start_dt, visits_allowed) VALUES (@p0, 1, @p1, @p2, 'A-77', @p3, 12)",
             nPatient, GetKey("patient_prior_auth", "prior_auth_id"), nIns, #1/20/2024#)
        Dim f As PatientCasesEdit = Open(nPatient, 1)
        ' A non-patient name is shown as first name then last name, here "Gus" and the suffixed
        ' last name.
        Assert.Equal("Gus Guard" & nGuarantor, Txt(f, "txtInsured"))
        Assert.Equal("Case Tester", Txt(f, "txtInsured2"))
        Assert.Equal("", Txt(f, "txtInsured3"))
        Assert.Equal("Gus Guard" & nGuarantor, Txt(f, "txtGuarantor"))
        ' The expected text uses the same "0.00" format with the current culture, so the check
        ' holds under any decimal separator.
        Assert.Equal(100D.ToString("0.00"), Txt(f, "txtDedMetYtd"))
        Assert.Equal(#1/15/2024#, Ctl(Of DateTimePicker)(f, "dtpAccidentDt").Value)
        Assert.Equal(2, Grid(f).Rows.Count)
        ' Column 2 of a condition row joins the onset date type and the date.
        Assert.Equal("Onset Date " & #1/10/2024#.ToShortDateString, Grid(f)(1, 2))
        Dim lv As ListView = Ctl(Of ListView)(f, "lvPriorAuth")
        ' In the prior-authorization list, subitem 1 holds the insurance name and subitem 3 the
        ' visits allowed.
        Assert.Equal("Acme" & nIns, lv.Items(0).SubItems(1).Text)
        Assert.Contains("12 visits", lv.Items(0).SubItems(3).Text)
    End Sub

    <Fact>
    Public Sub GetInsuredAndGuarantorsEditFillAnInsuredAndTheGuarantor()
        Dim nPatient As Integer = NewPatient()
        Dim f As PatientCasesEdit = Open(nPatient, 1)
        ' Slot 2's insured is picked through GetInsured, and GuarantorsEdit creates a new
        ' non-patient there.
        Dim gi As GetInsured = Opened(Of GetInsured)(Sub() Press(f, "pbGetInsured2"))
        Ctl(Of RadioButton)(gi, "rbNonPatient").Checked = True
        Dim ge As GuarantorsEdit = Opened(Of GuarantorsEdit)(Sub() Press(gi, "btnNewNonPatient"))
        Dim sLast As String = "Zed" & nPatient
        Ctl(Of TextBox)(ge, "txtFirstName").Text = "Ann"
        Ctl(Of TextBox)(ge, "txtLastName").Text = sLast
        Assert.True(ge.SaveForm())
        ' After the new guarantor is saved, it appears in GetInsured's results, with the last name
        ' in subitem 1.
        Ctl(Of ListView)(gi, "lvSearchResults").Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = sLast).Selected = True
        Press(gi, "btnSelect")
        Assert.Equal("Ann " & sLast, Txt(f, "txtInsured2"))
        Assert.Equal("NonPatient", Txt(f, "txtInsuredType2"))
        ' the patient as guarantor, found by name; then Remove clears it
        gi = Opened(Of GetInsured)(Sub() Press(f, "pbGetGuarantor"))
        Ctl(Of TextBox)(gi, "txtLastName").Text = "Tester"
        Press(gi, "btnSearch")
        ' First, not Single, because patients of other tests share the last name "Tester". The row
        ' is matched on its id in the first column.
        Ctl(Of ListView)(gi, "lvSearchResults").Items.Cast(Of ListViewItem).First(Function(i) i.Text = nPatient.ToString).Selected = True
        Press(gi, "btnSelect")
        Assert.Equal("Case Tester", Txt(f, "txtGuarantor"))
        Assert.True(f.SaveForm())
        ' Insured 2 stores the guarantor table's key, while the guarantor column below stores the
        ' patient id itself.
        Assert.Equal(CInt(Value("SELECT guarantor_id FROM guarantor WHERE last_name = @p0", sLast)), CInt(Value("SELECT insured_id2 FROM cases WHERE patient_id = @p0 AND case_id = 1", nPatient)))
        Assert.Equal(nPatient, CInt(Value("SELECT guarantor_id FROM cases WHERE patient_id = @p0 AND case_id = 1", nPatient)))
        f.Close()
        ' Reopening shows the saved guarantor's name before Remove clears it and the save writes
        ' NULL.
        f = Open(nPatient, 1)
        Assert.Equal("Case Tester", Txt(f, "txtGuarantor"))
        Press(f, "pbRemoveGuarantor")
        Assert.True(f.SaveForm())
        Assert.True(IsDBNull(Value("SELECT guarantor_id FROM cases WHERE patient_id = @p0 AND case_id = 1", nPatient)))
    End Sub

    <Fact>
    Public Sub RelationSelfMakesThePatientTheInsured()
        Dim f As PatientCasesEdit = Open(NewPatient(), 1)
        Dim cmb As ComboBox = Ctl(Of ComboBox)(f, "cmbRelationToIns3")
        ' Choosing any relation other than Self leaves slot 3 empty.
        cmb.SelectedIndex = cmb.FindStringExact("Spouse")
        Assert.Equal("", Txt(f, "txtInsured3"))
        ' Self fills slot 3 with the patient's own name and type "Patient".
        cmb.SelectedIndex = cmb.FindStringExact("Self")
        Assert.Equal("Case Tester", Txt(f, "txtInsured3"))
        Assert.Equal("Patient", Txt(f, "txtInsuredType3"))
    End Sub

    <Fact>
    Public Sub SwitchSwapsTwoSlotsDeleteClearsOneAndDetailsShowsOne()
        Dim nPatient As Integer = NewPatient()
        Dim aIns() As Integer = {NewRow("insurance", "insurance_id", "One"), NewRow("insurance", "insurance_id", "Two"), NewRow("insurance", "insurance_id", "Three")}
        ' Slot 2 alone has a signature date. The saved row shows it stays with that insurance and
        ' policy when the slots trade places.
        Exec("UPDATE cases SET insurance_id = @p1, insur_policy_no = 'P1', insurance_id2 = @p2, insur_policy_no2 = 'P2', insur_signature_dt2 = @p4, insurance_id3 = @p3 WHERE patient_id = @p0",
             nPatient, aIns(0), aIns(1), aIns(2), #5/5/2024#)
        Dim f As PatientCasesEdit = Open(nPatient, 1)
        Press(f, "pbSwitch")
        Press(f, "pbSwitch2")
        ' After both switch presses, slot 1 holds the second insurance and slot 2 the first, with
        ' policy P1.
        Assert.Equal(aIns(1), CInt(Ctl(Of ComboBox)(f, "cmbInsurance").SelectedValue))
        Assert.Equal("P1", Txt(f, "txtPolicy2"))
        Press(f, "pbDetails2")
        ' Child index 0 is the front of the tab page's z-order. The details group of slot 2 is
        ' brought to the front.
        Assert.Equal(0, Ctl(Of Control)(f, "tpInsurance").Controls.GetChildIndex(Ctl(Of Control)(f, "gbDetails2")))
        Ctl(Of ComboBox)(f, "cmbInsurance3").SelectedValue = aIns(0)       ' choosing an insurance shows its details
        Assert.Equal(0, Ctl(Of Control)(f, "tpInsurance").Controls.GetChildIndex(Ctl(Of Control)(f, "gbDetails3")))
        ' Deleting slot 3 clears its insurance, and the save writes NULL for it.
        Press(f, "pbDeleteIns3")
        Assert.Equal(-1, Ctl(Of ComboBox)(f, "cmbInsurance3").SelectedIndex)
        Assert.True(f.SaveForm())
        Dim a As Object() = Rows("SELECT insurance_id, insur_policy_no, insur_signature_dt, insurance_id2, insur_policy_no2, insur_signature_dt2, insurance_id3 FROM cases WHERE patient_id = @p0", nPatient).Single
        ' Numeric columns are turned into Integer to compare with the keys. Dates, strings and
        ' DBNull are left as they are.
        Assert.Equal({aIns(1), "P2", #5/5/2024#, aIns(0), "P1", DBNull.Value, DBNull.Value}, a.Select(Function(o) If(TypeOf o Is Date OrElse TypeOf o Is String OrElse IsDBNull(o), o, CInt(o))))
    End Sub

    <Fact>
    Public Sub ConditionsAreAddedEditedAndDeleted()
        Dim nPatient As Integer = NewPatient()
        Dim f As PatientCasesEdit = Open(nPatient, 1)
        Dim pc As PatientCaseCondition = Opened(Of PatientCaseCondition)(Sub() Press(f, "pbNewCondition"))
        ' Only the from-date is set, so the grid shows the date followed by " - " and an empty
        ' onset column.
        Ctl(Of DateTimePicker)(pc, "dtpFromDt").Value = #2/1/2024#
        Assert.True(pc.SaveForm())
        Assert.Equal(2, Grid(f).Rows.Count)
        Assert.StartsWith(#2/1/2024#.ToShortDateString & " - ", CStr(Grid(f)(1, 1)))
        Assert.Equal("", CStr(Grid(f)(1, 2)))
        ' Column 0 of a condition row holds its id, and Edit opens the selected row.
        Dim nCondition As Integer = CInt(Grid(f)(1, 0))
        Grid(f).Select(1, 1)
        pc = Opened(Of PatientCaseCondition)(Sub() Press(f, "pbEditCondition"))
        Assert.Equal(nCondition.ToString, Txt(pc, "txtConditionId"))
        ' The default answer confirms the deletion, which removes both the grid row and the
        ' database row.
        Answering(Sub() Menu(f, "miDeleteCondition").PerformClick())
        Assert.Equal(1, Grid(f).Rows.Count)
        Assert.Equal(0, CInt(Value("SELECT COUNT(*) FROM patient_condition WHERE patient_id = @p0", nPatient)))
    End Sub

    <Fact>
    Public Sub PriorAuthorizationsAreAddedEditedAndDeleted()
        Dim nPatient As Integer = NewPatient()
        Dim nIns As Integer = NewRow("insurance", "insurance_id", "Auth")
        Dim f As PatientCasesEdit = Open(nPatient, 1)
        Dim pa As PatientCasePriorAuth = Opened(Of PatientCasePriorAuth)(Sub() Press(f, "pbNewPriorAuth"))
        ' The insurance is chosen through the combo's value, which is its key.
        Ctl(Of ComboBox)(pa, "cmbInsurance").SelectedValue = nIns
        Ctl(Of TextBox)(pa, "txtAuthNo").Text = "X-1"
        Ctl(Of DateTimePicker)(pa, "dtpStartDt").Checked = True
        Ctl(Of DateTimePicker)(pa, "dtpStartDt").Value = #3/1/2024#
        Assert.True(pa.SaveForm())
        Dim lv As ListView = Ctl(Of ListView)(f, "lvPriorAuth")
        ' Subitem 2 shows the authorization number, and the item's own text holds the record id.
        Assert.Equal("X-1", lv.Items(0).SubItems(2).Text)
        lv.Items(0).Selected = True
        pa = Opened(Of PatientCasePriorAuth)(Sub() Press(f, "pbEditPriorAuth"))
        Assert.Equal(lv.Items(0).Text, Txt(pa, "txtPriorAuthId"))
        ' Answering No keeps the authorization. The default answer on the second try deletes it in
        ' the list and in the database.
        Answering(Sub() Menu(f, "miDeletePriorAuthItem").PerformClick(), DialogResult.No)
        Assert.Equal(1, lv.Items.Count)
        Answering(Sub() Menu(f, "miDeletePriorAuthItem").PerformClick())
        Assert.Equal(0, lv.Items.Count)
        Assert.Equal(0, CInt(Value("SELECT COUNT(*) FROM patient_prior_auth WHERE patient_id = @p0", nPatient)))
    End Sub

    <Fact>
    Public Sub ManagingTheDeductiblesRecalculatesTheDeductibleMet()
        Dim nPatient As Integer = NewPatient()
        ' The deductible year starts on 1 January of the current year, so the 2 January entry
        ' below always falls inside it.
        Exec("UPDATE cases SET deductible = 300, deductible_start_dt = @p1 WHERE patient_id = @p0", nPatient, New Date(Today.Year, 1, 1))
        Dim f As PatientCasesEdit = Open(nPatient, 1)
        Assert.Equal(0D.ToString("0.00"), Txt(f, "txtDedMetYtd"))
        ' The deductibles window opens showing the case's 300.
        Dim ed As ExternalDeductibles = Opened(Of ExternalDeductibles)(Sub() Press(f, "pbAddOtherDeductible"))
        Assert.Equal(300D, CDec(Ctl(Of C1.Win.C1Input.C1NumericEdit)(ed, "txtDeductible").Value))
        Dim ee As ExternalDeductibleEdit = Opened(Of ExternalDeductibleEdit)(Sub() Press(ed, "pbNew"))
        Ctl(Of DateTimePicker)(ee, "dtpStartDt").Checked = True
        Ctl(Of DateTimePicker)(ee, "dtpStartDt").Value = New Date(Today.Year, 1, 2)
        Ctl(Of TextBox)(ee, "txtAmt").Text = "75"
        Ctl(Of TextBox)(ee, "txtDescription").Text = "Other office"
        Assert.True(ee.SaveForm())
        ' The deductible met on the case screen is recalculated once the window is closed.
        ed.Close()
        Assert.Equal(75D.ToString("0.00"), Txt(f, "txtDedMetYtd"))
    End Sub

    <Fact>
    Public Sub CopyOtherCaseBringsTheChosenCasesFieldsIntoThisOne()
        Dim nPatient As Integer = NewPatient()
        Dim nIns As Integer = NewRow("insurance", "insurance_id", "Copy")
        ' Case 1 carries the insurance, policy, insured and auto-accident fields that the copy
        ' brings over.
        Exec("UPDATE cases SET insurance_id = @p1, insur_policy_no = 'C-9', insured_type = 'Patient', insured_id = @p0, auto_accident = 'Yes' WHERE patient_id = @p0", nPatient, nIns)
        Exec("INSERT INTO cases (patient_id, case_id, case_type_id, case_description) VALUES (@p0, 2, 2, 'Knee')", nPatient)
        Dim f As PatientCasesEdit = Open(nPatient, 2)
        Dim cc As PatientCaseCopy = Opened(Of PatientCaseCopy)(Sub() Press(f, "pbCopy"))
        ' The copy dialog opens with case 1, the only other case, already selected.
        Assert.Equal("1", Ctl(Of ListView)(cc, "lvCases").SelectedItems(0).Text)
        Press(cc, "pbCopy")
        ' The copy brings over the description "Back" as well as the insured.
        Assert.Equal("Case Tester", Txt(f, "txtInsured"))
        Assert.Equal("Back", Txt(f, "txtCaseDescription"))
        Assert.True(f.SaveForm())
        Assert.Equal("C-9", Value("SELECT insur_policy_no FROM cases WHERE patient_id = @p0 AND case_id = 2", nPatient))
        Assert.Equal("Yes", Value("SELECT auto_accident FROM cases WHERE patient_id = @p0 AND case_id = 2", nPatient))
        ' The copy fills case 2 in place, so the patient still has two cases.
        Assert.Equal(2, CInt(Value("SELECT COUNT(*) FROM cases WHERE patient_id = @p0", nPatient)))
    End Sub

    <Fact>
    Public Sub ReferralSearchPicksAContactAsReferredBy()
        Dim nPatient As Integer = NewPatient()
        Dim nGuarantor As Integer = NewRow("guarantor", "guarantor_id", "Referrer")
        Dim f As PatientCasesEdit = Open(nPatient, 1)
        Dim gi As GetInsured = Opened(Of GetInsured)(Sub() Press(f, "btnReferralSearch"))
        ' The referral search opens GetInsured with non-patients already chosen.
        Assert.True(Ctl(Of RadioButton)(gi, "rbNonPatient").Checked)
        ' The key suffix makes the last name unique, so the first search result is this guarantor.
        Ctl(Of TextBox)(gi, "txtLastName").Text = "Referrer" & nGuarantor
        Press(gi, "btnSearch")
        Ctl(Of ListView)(gi, "lvSearchResults").Items(0).Selected = True
        Press(gi, "btnSelect")
        ' Selecting the result sets cmbReferredBy to the guarantor's key, which the save stores as
        ' referral_id.
        Assert.Equal(nGuarantor, CInt(Ctl(Of ComboBox)(f, "cmbReferredBy").SelectedValue))
        Assert.True(f.SaveForm())
        Assert.Equal(nGuarantor, CInt(Value("SELECT referral_id FROM cases WHERE patient_id = @p0", nPatient)))
    End Sub

    <Fact>
    Public Sub PrintCaseShowsTheStatementOfTheCase()
        Dim nPatient As Integer = NewPatient()
        Dim nPayment As Integer = GetKey("patient_payment", "payment_id")
        Exec("INSERT INTO patient_payment (payment_id, patient_id, case_id, payment_dt) VALUES (@p0, @p1, 1, @p2)", nPayment, nPatient, Today)
        ' The payment is written straight to the tables. Its line is marked by cpt_code_id 0 and
        ' labeled by its description.
        Exec("INSERT INTO patient_payment_detail (payment_id, cpt_code_id, description, amt, total_amt) VALUES (@p0, 0, 'Cash', 20, 20)", nPayment)
        Dim f As PatientCasesEdit = Open(nPatient, 1)
        Dim rv As SchedulerShared.ReportViewer = Opened(Of SchedulerShared.ReportViewer)(Sub() Press(f, "pbPrintCase"))
        Assert.Contains("Patient: Case Tester", ReportText(rv))
        ' The case statement names the patient and shows the payment line as "Payment - " followed
        ' by its description.
        Assert.Contains("Payment - Cash", ReportText(rv))
    End Sub

    <Fact>
    Public Sub AssistsWriteTheCaseFactsIntoTheNarratives()
        Dim nPatient As Integer = NewPatient()
        Exec("UPDATE cases SET chief_complaint = 'Low back pain', accident_type = 'Auto', accident_dt = @p1, medical_history = 'Prior:' WHERE patient_id = @p0", nPatient, #6/1/2024#)
        Exec("INSERT INTO patient_condition (patient_id, case_id, condition_id, start_dt, other_dt_type, other_dt) VALUES (@p0, 1, @p1, @p2, 'Initial Treatment Date', @p2)",
             nPatient, GetKey("patient_condition", "condition_id"), #6/3/2024#)
        Dim f As PatientCasesEdit = Open(nPatient, 1)
        Press(f, "pbHistoryAssist")
        ' The history assist appends to the existing "Prior:" text after a space, adding the chief
        ' complaint and the condition's other date type and date.
        Assert.Equal("Prior: Chief complaint: Low back pain. Initial Treatment Date " & #6/3/2024#.ToShortDateString & ".", Txt(f, "txtMedicalHistory"))
        Press(f, "pbAccidentAssist")
        Assert.Equal("Date of accident: " & #6/1/2024#.ToShortDateString & ". Type of accident: Auto.", Txt(f, "txtAccidentDesc"))
    End Sub

    <Fact>
    Public Sub VisitsAllowedStartTheVisitCountToday()
        Dim f As PatientCasesEdit = Open(NewPatient(), 1)
        Dim txt As TextBox = Ctl(Of TextBox)(f, "txtVisitsAllowed")
        Dim dtp As DateTimePicker = Ctl(Of DateTimePicker)(f, "dtpStartVisitCount")
        txt.Text = "12"
        ' OnLeave is raised directly, so leaving the box ticks the visit-count start date and sets
        ' it to today.
        Invoke(txt, "OnLeave", EventArgs.Empty)
        Assert.True(dtp.Checked)
        Assert.Equal(Today, dtp.Value.Date)
    End Sub

    <Fact>
    Public Sub OutcomeDaysAreOpenOnlyWithTheirDate()
        Dim nPatient As Integer = NewPatient()
        ' Only outcome 2 has a date, so only its days box is enabled.
        Exec("UPDATE cases SET outcome_2_after = @p1 WHERE patient_id = @p0", nPatient, #7/1/2024#)
        Dim f As PatientCasesEdit = Open(nPatient, 1)
        Ctl(Of TabControl)(f, "TabControl1").SelectedTab = Ctl(Of TabPage)(f, "tpKiosk")
        Assert.False(Ctl(Of Control)(f, "txtOutcomeDays1").Enabled)
        Assert.True(Ctl(Of Control)(f, "txtOutcomeDays2").Enabled)
        ' a click on its check box unticks the date
        Dim dtp As DateTimePicker = Ctl(Of DateTimePicker)(f, "dtpOutcome2After")
        ' Unticking the date disables its days box again.
        Draw(dtp, New Drawing.Point(10, dtp.Height \ 2))
        Assert.False(dtp.Checked)
        Assert.False(Ctl(Of Control)(f, "txtOutcomeDays2").Enabled)
    End Sub

    <Fact>
    Public Sub DeleteImageClearsTheCaseSummaryInk()
        Dim nPatient As Integer = NewPatient()
        Dim f As PatientCasesEdit = Open(nPatient, 1)
        ' OnPopup is raised directly to run the menu's enabling. With no ink yet, the delete item
        ' is disabled.
        Invoke(Ink(f).ContextMenu, "OnPopup", EventArgs.Empty)
        Assert.False(Menu(f, "miDeleteVisit").Enabled)
        Ink(f).InkEnabled = True          ' the pen of the ink toolbar
        ' A single point drawn twice leaves a stroke, so the save writes a summary image.
        Draw(Ink(f), New Drawing.Point(20, 20), New Drawing.Point(20, 20))
        Assert.True(f.SaveForm())
        Assert.False(IsDBNull(Value("SELECT summary_image FROM cases WHERE patient_id = @p0", nPatient)))
        f.Close()
        f = Open(nPatient, 1)
        ' After reopening, the saved ink enables the delete item. Clicking it clears the ink, and
        ' the save writes NULL.
        Invoke(Ink(f).ContextMenu, "OnPopup", EventArgs.Empty)
        Assert.True(Menu(f, "miDeleteVisit").Enabled)
        Menu(f, "miDeleteVisit").PerformClick()
        Assert.True(f.SaveForm())
        Assert.True(IsDBNull(Value("SELECT summary_image FROM cases WHERE patient_id = @p0", nPatient)))
    End Sub

End Class
