Imports C1.Win.C1FlexGrid
Imports melralin.solutions.globals
Imports melralin.solutions.chirowrite.patient

Public Class PaymentTests

    ''' <summary>
    ''' Keys made by the constructor: the test patient and the test charge code.
    ''' </summary>
    Private nPatientId, nCptCodeId As Integer
    ''' <summary>
    ''' Texts of the dialogs answered by WhileDialogs, in the order they were seen.
    ''' </summary>
    Private aShown As New List(Of String)

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own patient and code. The
    ''' patient has case 1 with fee profile 1 and office 1, and the code is priced 50 in fee profile
    ''' 1; that 50 is the charge each test pays.
    ''' </summary>
    Public Sub New()
        nPatientId = NewPatient("Pat", "Payer")
        swglobals.gIgnoreNoVisitMessage = True
        Exec("INSERT INTO cases (patient_id, case_id, case_description, fee_profile_id, office_id) VALUES (@p0, 1, 'General', 1, 1)", nPatientId)
        ' The code gets a fresh key, so AddCharge and the queries can find it by id.
        nCptCodeId = swglobals.GetKey("cpt_codes", "cpt_code_id")
        Exec("INSERT INTO cpt_codes (cpt_code_id, cpt_code, description, taxable, type, status) VALUES (@p0, 'TST1', 'Adjustment', 'N', 'Billing', 'Active')", nCptCodeId)
        Exec("INSERT INTO fee_profiles_cpt_amt (fee_profile_id, cpt_code_id, fee_amt) VALUES (1, @p0, 50)", nCptCodeId)
    End Sub

    <Fact>
    Public Sub ChargeAndCashPaymentAreSavedWithTheBalance()
        ' Arguments 4 and 5 are 0 here, meaning no saved payment to reopen and no appointment.
        ' Later tests pass a payment id and an appointment id in those places.
        Using f As New PatientPayment(nPatientId, 1, 1, 0, 0, False, False)
            f.Show()
            AddCharge(f)
            ' A 60 cash payment against the 50 charge.
            Edit(f, "fgPayments", 1, 0, "Cash")
            Edit(f, "fgPayments", 1, 1, 60D)
            Assert.True(f.SaveForm())
        End Using
        Dim aRows As List(Of Object()) = Rows("SELECT b.cpt_code_id, b.amt, b.description, b.pat_balance, b.unused_payment_amt FROM patient_payment a, patient_payment_detail b " &
                                              "WHERE a.payment_id = b.payment_id AND a.patient_id = @p0 ORDER BY b.detail_id", nPatientId)
        ' Two detail rows in detail order: the charge first, then the payment line.
        Assert.Equal(2, aRows.Count)
        Assert.Equal(nCptCodeId, CInt(aRows(0)(0)))
        ' The charge is paid in full, so its patient balance is 0.
        Assert.Equal(0D, swglobals.decNullToZero(aRows(0)(3)))
        Assert.Equal("Cash", aRows(1)(2))
        ' The 10 left over from 60 against 50 is kept as unused payment on the cash line.
        Assert.Equal(10D, swglobals.decNullToZero(aRows(1)(4)))
        Dim decBalance As Decimal
        ' The balance comes back through the argument, and it is the 10 that was overpaid.
        swglobals.CalculateCurrentBalance(nPatientId, decBalance)
        Assert.Equal(10D, decBalance)
    End Sub

    <Fact>
    Public Sub DeclinedCardLeavesNothingPaid()
        ' Globals are shared by all tests, so each one switched on here is switched back off in
        ' Finally, even when an assertion fails.
        swglobals.gXChargeEnabled = True
        Try
            Using f As New PatientPayment(nPatientId, 1, 1, 0, 0, False, False)
                f.Show()
                AddCharge(f)
                Edit(f, "fgPayments", 1, 0, "Credit")
                ' Choosing Credit fills the amount with the 50 still due.
                Assert.Equal(50D, CDec(Grid(f, "fgPayments")(1, 1)))
                ' XC_StandInApprove is not called here, and the save must show one message saying
                ' the card was not approved.
                WhileDialogs(Sub() f.SaveForm())
                Assert.Contains("not approved", aShown.Single)
            End Using
        Finally
            swglobals.gXChargeEnabled = False
        End Try
        ' Nothing is saved when the card is declined.
        Assert.Empty(Rows("SELECT payment_id FROM patient_payment WHERE patient_id = @p0", nPatientId))
    End Sub

    <Fact>
    Public Sub CheckNumberIsCaptured()
        swglobals.gEnableCheckNumberCapture = True
        Try
            Using f As New PatientPayment(nPatientId, 1, 1, 0, 0, False, False)
                f.Show()
                AddCharge(f)
                ' Choosing Check opens the check number dialog, which WhileDialogs fills with
                ' 1042; the cell then reads "Check #1042".
                WhileDialogs(Sub() Edit(f, "fgPayments", 1, 0, "Check"))
                Assert.Equal("Check #1042", Grid(f, "fgPayments")(1, 0))
                Assert.True(f.SaveForm())
            End Using
        Finally
            swglobals.gEnableCheckNumberCapture = False
        End Try
        ' Payment lines are the detail rows with cpt_code_id 0.
        Dim aRow As Object() = Rows("SELECT b.description, b.check_number, b.amt FROM patient_payment a, patient_payment_detail b " &
                                    "WHERE a.payment_id = b.payment_id AND a.patient_id = @p0 AND b.cpt_code_id = 0", nPatientId).Single
        ' In the table, the description and the check number are kept apart.
        Assert.Equal("Check", aRow(0))
        Assert.Equal("1042", aRow(1))
        Assert.Equal(50D, CDec(aRow(2)))
    End Sub

    <Fact>
    Public Sub SavedCardIsCharged()
        ' A saved card for the patient; its masked number is what the payment cell lists after the
        ' card type.
        Exec("INSERT INTO payment_card (patient_id, status, type, last_four_digits, xc_account_id) VALUES (@p0, 'Active', 'Visa', 'XXXX1111', 'A1')", nPatientId)
        swglobals.gXChargeEnabled = True
        ' XC_StandInApprove(1) is set for this test and put back to 0 in Finally.
        XC_StandInApprove(1)
        Try
            Using f As New PatientPayment(nPatientId, 1, 1, 0, 0, False, False)
                f.Show()
                AddCharge(f)
                Edit(f, "fgPayments", 1, 0, "Visa - XXXX1111")
                WhileDialogs(Sub() f.SaveForm())
                ' No message at all appears, so the charge went through without a decline or a
                ' prompt.
                Assert.Empty(aShown)
            End Using
        Finally
            XC_StandInApprove(0)
            swglobals.gXChargeEnabled = False
        End Try
        Dim aRow As Object() = Rows("SELECT b.description, b.amt, b.account_no, b.approval_code FROM patient_payment a, patient_payment_detail b " &
                                    "WHERE a.payment_id = b.payment_id AND a.patient_id = @p0 AND b.cpt_code_id = 0", nPatientId).Single
        Assert.Equal("Visa", aRow(0))
        Assert.Equal(50D, CDec(aRow(1)))
        ' The eight-character masked number is padded with X to sixteen characters, keeping the
        ' last four digits.
        Assert.Equal("XXXXXXXXXXXX1111", aRow(2))
        ' Some approval code has to be stored.
        Assert.NotEqual("", aRow(3).ToString)
    End Sub

    <Fact>
    Public Sub TwoCardLinesAreEachCharged()
        swglobals.gXChargeEnabled = True
        XC_StandInApprove(1)
        Try
            Using f As New PatientPayment(nPatientId, 1, 1, 0, 0, False, False)
                f.Show()
                AddCharge(f)
                ' Two credit lines of 20 and 30 that together make up the 50 charge.
                Edit(f, "fgPayments", 1, 0, "Credit")
                Edit(f, "fgPayments", 1, 1, 20D)
                Edit(f, "fgPayments", 2, 0, "Credit")
                Edit(f, "fgPayments", 2, 1, 30D)
                WhileDialogs(Sub() f.SaveForm())
                Assert.Empty(aShown)
            End Using
        Finally
            XC_StandInApprove(0)
            swglobals.gXChargeEnabled = False
        End Try
        Dim aRows As List(Of Object()) = Rows("SELECT b.amt, b.transaction_id FROM patient_payment a, patient_payment_detail b " &
                                              "WHERE a.payment_id = b.payment_id AND a.patient_id = @p0 AND b.cpt_code_id = 0 ORDER BY b.amt", nPatientId)
        ' Ordered by amount, the lines come back as 20 and then 30.
        Assert.Equal({20D, 30D}, aRows.Select(Function(r) CDec(r(0))))
        ' Two different transaction ids show that each line was charged on its own.
        Assert.Equal(2, aRows.Select(Function(r) CLng(r(1))).Distinct.Count)
    End Sub

    <Fact>
    Public Sub WalkInPaymentChangesToTheSearchedPatient()
        Dim nOtherId As Integer = swglobals.GetKey("patient", "patient_id")
        ' The other patient has no case, and the key in the last name makes the search text unique
        ' to this run.
        Exec("INSERT INTO patient (patient_id, first_name, last_name) VALUES (@p0, 'Wanda', 'Caseless' + CAST(@p0 AS VARCHAR(10)))", nOtherId)
        ' The test patient is set as the global misc patient, so the form opens as a walk-in
        ' payment; it is reset to 0 in Finally.
        swglobals.gnMiscPatientId = nPatientId
        Try
            Using f As New PatientPayment(nPatientId, 1, 1, 0, 0, False, False)
                f.Show()
                ' Opened returns the PatientSearch window that pressing pbPatientSearch opens.
                Using ps As PatientSearch = Opened(Of PatientSearch)(Sub() Press(f, "pbPatientSearch"))
                    Ctl(Of Control)(ps, "txtSearch").Text = "Caseless" & nOtherId
                    Press(ps, "pbSelect")
                End Using
                ' After the pick, the payment shows the searched patient's name.
                Assert.Equal("Wanda Caseless" & nOtherId, Ctl(Of Control)(f, "txtPatientName").Text)
                AddCharge(f)
                Edit(f, "fgPayments", 1, 0, "Cash")
                Assert.True(f.SaveForm())
            End Using
        Finally
            swglobals.gnMiscPatientId = 0
        End Try
        ' The payment is saved for the searched patient under case 0, since that patient has no
        ' case.
        Assert.Equal(0, CInt(Rows("SELECT case_id FROM patient_payment WHERE patient_id = @p0", nOtherId).Single()(0)))
    End Sub

    <Fact>
    Public Sub MembershipBillIsPaidAndTheNextBilled()
        Dim nMembershipId As Integer = swglobals.GetKey("membership", "membership_id")
        Dim nBillId As Integer = swglobals.GetKey("patient_membership_bill", "patient_membership_bill_id")
        ' The membership key doubles as the patient membership key, because @p0 fills both. One id
        ' therefore ties the plan, the patient's membership and the bill together.
        Exec("INSERT INTO membership (membership_id, description, fee_profile_id, plan_fee, visits_allowed, billed_every_period, billed_every_no) VALUES (@p0, 'Monthly Plan', 1, 40, 4, 'Month', 1)", nMembershipId)
        Exec("INSERT INTO patient_membership (patient_membership_id, patient_id, membership_id, status, visits_left, visits_allowed, next_payment_dt) VALUES (@p0, @p1, @p0, 'Active', 0, 4, '2024-03-01')", nMembershipId, nPatientId)
        ' One unpaid bill of 40 for that membership.
        Exec("INSERT INTO patient_membership_bill (patient_membership_bill_id, patient_membership_id, amt_due, amt_paid, status) VALUES (@p0, @p1, 40, 0, 'Not Paid')", nBillId, nMembershipId)
        ' This overload takes the membership, the bill and the amount due instead of case and
        ' payment arguments.
        Using f As New PatientPayment(nPatientId, nMembershipId, nBillId, 40D)
            f.Show()
            ' The bill appears as a billed line described by the plan name in column 3.
            Assert.Equal("Monthly Plan", Grid(f, "fgBilledCodes")(1, 3))
            Edit(f, "fgPayments", 1, 0, "Cash")
            Assert.True(f.SaveForm())
        End Using
        ' Paying the bill marks it Paid and creates exactly one new Not Paid bill for the plan fee
        ' of 40. The payment itself is flagged as a membership payment.
        Assert.Equal("Paid", Rows("SELECT status FROM patient_membership_bill WHERE patient_membership_bill_id = @p0", nBillId).Single()(0))
        Assert.Equal(40D, CDec(Rows("SELECT amt_due FROM patient_membership_bill WHERE patient_membership_id = @p0 AND status = 'Not Paid'", nMembershipId).Single()(0)))
        Assert.Equal("Y", Rows("SELECT membership_payment FROM patient_payment WHERE patient_id = @p0", nPatientId).Single()(0))
    End Sub

    <Fact>
    Public Sub SavedPaymentReopensViewOnlyAndMailsItsReceipt()
        Dim nPaymentId As Integer = SavedPayment()
        Exec("UPDATE patient SET email_address = 'pat@example.org' WHERE patient_id = @p0", nPatientId)
        ' A stored payment reopened by its key, with the edit flag False.
        Dim f As New PatientPayment(nPatientId, 1, 1, nPaymentId, 0, False, False)
        f.Show()
        ' A saved payment opened this way cannot be saved again or have charges added.
        Assert.False(Ctl(Of Control)(f, "swButtonSave").Enabled)
        Assert.False(Ctl(Of Control)(f, "pbAdd").Enabled)
        ' Both grids and the payment date are loaded from the stored rows.
        Assert.Equal(nCptCodeId, CInt(Grid(f, "fgBilledCodes")(1, 0)))
        Assert.Equal("Cash", Grid(f, "fgPayments")(1, 0))
        Assert.Equal(New Date(2024, 3, 5), Ctl(Of DateTimePicker)(f, "dtpPaymentDt").Value.Date)
        Using rv As Form = Opened(Of SchedulerShared.ReportViewer)(Sub() Press(f, "btnPrintReceipt"))
            ' The receipt caption names the patient as Last, First.
            Assert.Equal("Receipt - Payer, Pat", rv.Text)
            ' The email button's handler is called directly. FakeViewer.Opened gives the targets
            ' launched meanwhile, and the single one must be a mailto link to the patient's
            ' address with a Receipt subject.
            Assert.StartsWith("mailto:pat@example.org?subject=Receipt", FakeViewer.Opened(Sub() Answering(Sub() Invoke(rv, "pbEmail_Click", Nothing, EventArgs.Empty), DialogResult.OK)).Single)
        End Using
        ' Close runs under WhileDialogs so that any modal prompt it raises is answered. A form
        ' shown with Show is disposed on closing, which the next line checks.
        WhileDialogs(Sub() f.Close())
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub EditedPaymentReversesTheOldOne()
        Dim nPaymentId As Integer = SavedPayment()
        ' True in the sixth place opens the stored payment for editing.
        Using f As New PatientPayment(nPatientId, 1, 1, nPaymentId, 0, True, False)
            f.Show()
            ' The cash line goes from 30 to 50, enough to clear the 50 charge.
            Edit(f, "fgPayments", 1, 1, 50D)
            Assert.True(f.SaveForm())
        End Using
        ' The old payment is marked reversed and a new one takes its place.
        Assert.Equal("Y", Rows("SELECT reversed FROM patient_payment WHERE payment_id = @p0", nPaymentId).Single()(0))
        Dim aRows As List(Of Object()) = Rows("SELECT b.cpt_code_id, b.amt, b.pat_balance FROM patient_payment a, patient_payment_detail b " &
                                              "WHERE a.payment_id = b.payment_id AND a.patient_id = @p0 AND a.reversed IS NULL ORDER BY b.detail_id", nPatientId)
        ' The new payment holds the charge, now with balance 0 instead of 20, and the 50 payment.
        Assert.Equal(2, aRows.Count)
        Assert.Equal(0D, swglobals.decNullToZero(aRows(0)(2)))
        Assert.Equal(50D, CDec(aRows(1)(1)))
    End Sub

    <Fact>
    Public Sub DiagnosisPointersAreWrittenToTheVisit()
        ' NewVisit gives the diagnosis the same id as the visit, which is why icd_1 is compared
        ' with nVisitId below.
        Dim nVisitId As Integer = NewVisit(0)
        swglobals.gInsuranceBillingEnabled = True
        Try
            Using f As New PatientPayment(nPatientId, 1, 1, 0, 0, False, False)
                f.Show()
                AddCharge(f)
                Edit(f, "fgPayments", 1, 0, "Cash")
                ' btnCopyICD fills the pointers from the visit's diagnoses, and the dialog's save
                ' writes them.
                Using dx As DXPointing = Opened(Of DXPointing)(Sub() Press(f, "btnDXPoint"))
                    Press(dx, "btnCopyICD")
                    Assert.True(dx.SaveForm())
                End Using
                Assert.True(f.SaveForm())
            End Using
        Finally
            swglobals.gInsuranceBillingEnabled = False
        End Try
        ' The first pointer on the visit's charge holds the diagnosis id.
        Assert.Equal(nVisitId, CInt(Rows("SELECT icd_1 FROM phys_exam_charges WHERE visit_id = @p0", nVisitId).Single()(0)))
    End Sub

    <Fact>
    Public Sub PatientSignsTheAppointmentsProcedures()
        Dim nAppointmentId As Integer = swglobals.GetKey("appointments", "appointment_id")
        ' An appointment today in case 1; NewVisit ties a visit and its charge to it.
        Exec("INSERT INTO appointments (appointment_id, patient_id, case_id, start_dt) VALUES (@p0, @p1, 1, @p2)", nAppointmentId, nPatientId, Today)
        Dim nVisitId As Integer = NewVisit(nAppointmentId)
        Dim nCategoryId As Integer = swglobals.GetKey("categories", "category_id")
        ' A CPT category named after its own key and mapped to the test code. The form must show
        ' this category when it is opened for the appointment.
        Exec("INSERT INTO categories (category_id, description, cat_type, sequence_no) VALUES (@p0, 'Visit ' + CAST(@p0 AS VARCHAR(10)), 'CPT', @p0)", nCategoryId)
        Exec("INSERT INTO categories_mapping (category_id, mapped_id, cat_type) VALUES (@p0, @p1, 'CPT')", nCategoryId, nCptCodeId)
        swglobals.gEnablePostProcedureSigning = True
        Try
            ' The fifth argument is the appointment, so the visit's charge is loaded without
            ' AddCharge.
            Using f As New PatientPayment(nPatientId, 1, 1, 0, nAppointmentId, False, False)
                f.Show()
                Assert.Equal("Visit " & nCategoryId, Ctl(Of Control)(f, "cmbCategories").Text)
                Assert.Equal(nCptCodeId, CInt(Grid(f, "fgBilledCodes")(1, 0)))
                Edit(f, "fgPayments", 1, 0, "Cash")
                Assert.True(f.SaveForm())
                ' pbPostSign opens the signature screen for the saved payment.
                Using ps As PatientProcedureSignatures = Opened(Of PatientProcedureSignatures)(Sub() Press(f, "pbPostSign"))
                    ' Column 2 of the procedures list shows the code's description.
                    Assert.Equal("Adjustment", Grid(ps, "fgProcedures")(1, 2))
                    ' A stroke from 10,15 to 20,15 on the signature control.
                    Draw(Ctl(Of Control)(ps, "AxSigPlus1"), New Drawing.Point(10, 15), New Drawing.Point(20, 15))
                    Assert.True(ps.SaveForm())
                End Using
            End Using
        Finally
            swglobals.gEnablePostProcedureSigning = False
        End Try
        ' The signature is stored on the visit as x,y points separated by spaces, so the stroke
        ' above becomes "10,15 20,15".
        Assert.Equal("10,15 20,15", Rows("SELECT post_treatment_signature FROM visit_biometrics WHERE visit_id = @p0", nVisitId).Single()(0))
    End Sub

    <Fact>
    Public Sub MainWindowOpensTheAppointmentsPaymentWithPostSigning()
        Dim nAppointmentId As Integer = swglobals.GetKey("appointments", "appointment_id")
        Exec("INSERT INTO appointments (appointment_id, patient_id, case_id, start_dt, subject) VALUES (@p0, @p1, 1, @p2, 'Follow-up')", nAppointmentId, nPatientId, Today)
        NewVisit(nAppointmentId)
        swglobals.gEnablePostProcedureSigning = True
        Try
            Using mw As New MainWindow
                mw.Show()
                ' PatientPicked is called by name to make the test patient the main window's
                ' patient.
                Invoke(mw, "PatientPicked", nPatientId, "Payer, Pat", False, 0)
                ' PickIn runs the main window's OpenAppointmentPayment and chooses the entry named
                ' by the appointment's subject.
                PickIn(mw, "OpenAppointmentPayment", "Follow-up")
                Dim f As PatientPayment = mw.MdiChildren.OfType(Of PatientPayment).Single
                Assert.Equal(nCptCodeId, CInt(Grid(f, "fgBilledCodes")(1, 0)))
                ' With post signing on, the payment opened for the appointment shows the visit's
                ' charge and the sign button.
                Assert.True(Ctl(Of Control)(f, "pbPostSign").Visible)
            End Using
        Finally
            swglobals.gEnablePostProcedureSigning = False
        End Try
    End Sub

    <Fact>
    Public Sub MainWindowOpensAnUnpaidMembershipBillForWhatIsDue()
        Dim nMembershipId As Integer = swglobals.GetKey("patient_membership", "patient_membership_id")
        Exec("INSERT INTO patient_membership (patient_membership_id, patient_id, membership_id, status, visits_left, visits_allowed) VALUES (@p0, @p1, 1, 'Active', 4, 4)", nMembershipId, nPatientId)
        ' Two bills of 99 each: one fully paid and one with 39 paid.
        For Each a As Object() In {New Object() {99, "Paid"}, New Object() {39, "Not Paid"}}
            Exec("INSERT INTO patient_membership_bill (patient_membership_bill_id, patient_membership_id, amt_due, amt_paid, status) VALUES (@p0, @p1, 99, @p2, @p3)",
                 swglobals.GetKey("patient_membership_bill", "patient_membership_bill_id"), nMembershipId, a(0), a(1))
        Next
        Using mw As New MainWindow
            mw.Show()
            Invoke(mw, "PatientPicked", nPatientId, "Payer, Pat", False, 0)
            ' Only the bill not yet paid is offered, so PickIn returns a single choice.
            Assert.Single(PickIn(mw, "OpenMembershipBill", "Monthly Care Plan"))
            Dim f As PatientPayment = mw.MdiChildren.OfType(Of PatientPayment).Single
            Assert.Equal("Monthly Care Plan", Grid(f, "fgBilledCodes")(1, 3))
            ' What remains due is 99 less 39, so 60.
            Assert.Equal(60D, CDec(Grid(f, "fgBilledCodes")(1, 5)))
        End Using
    End Sub

    ' a visit today in the test case (of the appointment when not 0) with the test code charged and
    ' one diagnosis, whose id is the visit's
    Private Function NewVisit(ByVal nAppointmentId As Integer) As Integer
        Dim nVisitId As Integer = swglobals.GetKey("visits", "visit_id")
        ' The appointment id is written into the SQL as a number, and 0 is passed when the visit
        ' has no appointment.
        Exec("INSERT INTO visits (visit_id, patient_id, case_id, visit_date, appointment_id) VALUES (@p0, @p1, 1, @p2, " & nAppointmentId & ")", nVisitId, nPatientId, Today)
        Exec("INSERT INTO phys_exam_charges (visit_id, cpt_code_id, item_count) VALUES (@p0, @p1, 1)", nVisitId, nCptCodeId)
        ' The diagnosis takes the visit's key as its own id, which keeps the two ids equal for the
        ' pointer test.
        Exec("INSERT INTO diagnostic_codes (diagnostic_id, code, description) VALUES (@p0, 'M54.5', 'Low back pain')", nVisitId)
        Exec("INSERT INTO phys_exam_diagnosis (visit_id, diagnostic_id, sequence_no) VALUES (@p0, @p0, 1)", nVisitId)
        Return nVisitId
    End Function

    ' a saved payment of the test charge (50.00, 20.00 still owed) and 30.00 cash
    Private Function SavedPayment() As Integer
        Dim nPaymentId As Integer = swglobals.GetKey("patient_payment", "payment_id")
        ' The header row has tax rate 0, so the amounts carry no tax; the detail rows are tied to
        ' it by payment_id.
        Exec("INSERT INTO patient_payment (payment_id, patient_id, fee_profile_id, case_id, office_id, payment_dt, tax_rate) VALUES (@p0, @p1, 1, 1, 1, '2024-03-05', 0)", nPaymentId, nPatientId)
        Exec("INSERT INTO patient_payment_detail (payment_id, cpt_code_id, units, amt, total_amt, pat_balance) VALUES (@p0, @p1, 1, 50, 50, 20)", nPaymentId, nCptCodeId)
        ' The cash line uses cpt_code_id 0 and 0 units, as the payment lines do in the queries
        ' above.
        Exec("INSERT INTO patient_payment_detail (payment_id, cpt_code_id, units, amt, description) VALUES (@p0, 0, 0, 30, 'Cash')", nPaymentId)
        Return nPaymentId
    End Function

    ' picks the test code in the available list and adds it as the transaction's charge
    Private Sub AddCharge(ByVal f As PatientPayment)
        ' Row 0 holds the headers, so the scan starts at 1. Selecting column 1 of the matching row
        ' marks the code that pbAdd adds.
        Dim fg As C1FlexGrid = Grid(f, "fgAvailable")
        For r As Integer = 1 To fg.Rows.Count - 1
            If CInt(fg(r, 0)) = nCptCodeId Then fg.Select(r, 1)
        Next
        Press(f, "pbAdd")
        ' The added code must land in the first data row of the billed grid.
        Assert.Equal(nCptCodeId, CInt(Grid(f, "fgBilledCodes")(1, 0)))
    End Sub

    ' a cell typed into: the value, then the grid's AfterEdit
    Private Shared Sub Edit(ByVal f As PatientPayment, ByVal sGrid As String, ByVal nRow As Integer, ByVal nCol As Integer, ByVal oValue As Object)
        ' Setting a cell from code is followed by a direct call of the form's handler named after
        ' the grid plus _AfterEdit. This makes the form react as if the value had been typed.
        Grid(f, sGrid)(nRow, nCol) = oValue
        Invoke(f, sGrid & "_AfterEdit", Grid(f, sGrid), New RowColEventArgs(nRow, nCol))
    End Sub

    Private Shared Function Grid(ByVal f As Form, ByVal sName As String) As C1FlexGrid
        Return Ctl(Of C1FlexGrid)(f, sName)
    End Function

    ' runs an action that opens modal dialogs and answers them: the card message with its first
    ' button, the check number dialog with 1042, a message box by closing it
    Private Sub WhileDialogs(ByVal action As Action)
        ' Polls every 200 ms while action runs. A Windows Forms timer ticks inside a modal loop,
        ' so dialogs opened by action are answered before it returns.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               ' Each tick looks at every open form, so several dialogs in a row
                               ' are all handled.
                               For Each dlg As Form In OpenForms()
                                   If TypeOf dlg Is TransactionMessage Then
                                       aShown.Add(Ctl(Of Control)(dlg, "lbMessage").Text)
                                       Press(dlg, "pbButtonA")
                                   ElseIf TypeOf dlg Is CaptureCheckPayment Then
                                       Ctl(Of Control)(dlg, "txtCheckNumber").Text = "1042"
                                       dlg.Close()
                                   ElseIf dlg.Modal Then
                                       aShown.Add(dlg.Text)
                                       dlg.Close()
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            action()
        Finally
            ' The timer stops even when action throws, so it stops answering dialogs once action
            ' ends.
            t.Stop()
        End Try
    End Sub

End Class
