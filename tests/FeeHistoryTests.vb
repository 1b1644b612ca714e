Imports C1.Win.C1FlexGrid
Imports melralin.solutions.globals
Imports melralin.solutions.globals.swglobals
Imports melralin.solutions.chirowrite.patient

' The transaction history (PatientFeeHistory) and the windows it opens, on the SQL Server stand-in.
Public Class FeeHistoryTests
    Inherits FormTests

#Region "Helpers"
    ' a patient with case 1
    Private Shared Function NewPatient() As Integer
        Dim n As Integer = TestHelpers.NewPatient("Fee", "History")
        ' Case 1 is inserted for every patient because the tests pass case id 1 to NewPayment and
        ' expect the diagnosis pointing window to report case 1.
        Exec("INSERT INTO cases (patient_id, case_id, case_description, pay_type) VALUES (@p0, 1, 'Back', 'Cash')", n)
        Return n
    End Function

    Private Shared Function NewCode(ByVal oQuantity As Object) As Integer
        Dim n As Integer = GetKey("cpt_codes", "cpt_code_id")
        ' The code text is "C" followed by the new key, so a printed receipt can be searched for
        ' it. oQuantity is the stock count; tests give a number only where they later check that a
        ' reversal or return adds units back.
        Exec("INSERT INTO cpt_codes (cpt_code_id, cpt_code, description, taxable, file_to_insurance, quantity) VALUES (@p0, @p1, 'Item', 'N', 'N', @p2)", n, "C" & n, oQuantity)
        Return n
    End Function

    ' a transaction; a line is {cpt_code_id, units, amount} or, for a payment, {0, 0, amount, method[, card transaction id]}
    Private Shared Function NewPayment(ByVal nPatientId As Integer, ByVal dt As Date, ByVal nCaseId As Integer, ByVal ParamArray aLines As Object()()) As Integer
        Dim n As Integer = GetKey("patient_payment", "payment_id")
        Exec("INSERT INTO patient_payment (payment_id, patient_id, case_id, fee_profile_id, payment_dt, tax_rate, calc_level) VALUES (@p0, @p1, @p2, 1, @p3, 0, 1)", n, nPatientId, nCaseId, dt)
        For Each a As Object() In aLines
            ' For a charge line, total_amt is units times amount, so {code, 2, 25D} stores 50.
            ' pat_balance takes the same @p4, so the patient owes the whole charge until something
            ' is distributed against it; a payment line (cpt_code_id 0) gets Nothing for both. The
            ' fourth element goes to description, which the grid shows as "Payment - Cash", and
            ' the fifth to transaction_id.
            Exec("INSERT INTO patient_payment_detail (payment_id, cpt_code_id, units, amt, total_amt, description, pat_balance, transaction_id) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p4, @p6)",
                 n, a(0), a(1), a(2), If(CInt(a(0)) = 0, Nothing, a(1) * a(2)), If(a.Length > 3, a(3), Nothing), If(a.Length > 4, a(4), Nothing))
        Next
        Return n
    End Function

    Private Shared Function DetailId(ByVal nPaymentId As Integer, ByVal bCharge As Boolean) As Integer
        ' Charge lines are those with a non-zero cpt_code_id and payment lines those with zero.
        ' MIN picks the first of either kind, which is the only one of its kind in the
        ' transactions these tests build.
        Return CInt(Value("SELECT MIN(detail_id) FROM patient_payment_detail WHERE payment_id = @p0 AND cpt_code_id " & If(bCharge, "<>", "=") & " 0", nPaymentId))
    End Function

    Private Shared Function Open(ByVal nPatientId As Integer) As PatientFeeHistory
        ' Show is handed the new form and returns it, so the tests can read its totals and grid
        ' directly.
        Return Show(New PatientFeeHistory(nPatientId))
    End Function

    Private Shared Function Grid(ByVal f As Form, Optional ByVal sName As String = "fgFeeHistory") As C1FlexGrid
        Return Ctl(Of C1FlexGrid)(f, sName)
    End Function

    Private Shared Function Amount(ByVal f As Form, ByVal sName As String) As Decimal
        ' The totals fields are C1NumericEdit controls, so their Value is converted to Decimal for
        ' exact comparison with literals such as 50D.
        Return CDec(Ctl(Of C1.Win.C1Input.C1NumericEdit)(f, sName).Value)
    End Function

    Private Shared Function Rows(ByVal g As C1FlexGrid) As IEnumerable(Of Row)
        ' Row 0 is left out as the grid's header row, so assertions and searches see only data
        ' rows.
        Return g.Rows.Cast(Of Row).Where(Function(r) r.Index > 0)
    End Function

    ' selects the first grid row of the transaction (a charge line, a payment line or any row)
    Private Shared Sub SelectLine(ByVal f As Form, ByVal nPaymentId As Integer, Optional ByVal sStyle As String = "*")
        ' sStyle "*" takes any row, "" takes only rows with no style (the charge lines selected
        ' before balance fixes), and a name such as "PaymentRow" takes rows of that style. The
        ' selected cell is in column 3, the description column the assertions read. First throws
        ' when no row matches, which fails the calling test.
        Dim g As C1FlexGrid = Grid(f)
        g.Select(Rows(g).First(Function(r) intNullToEmpty(r("Payment_Id")) = nPaymentId AndAlso
                     (sStyle = "*" OrElse If(r.Style Is Nothing, "", r.Style.Name) = sStyle)).Index, 3)
    End Sub
#End Region

    <Fact>
    Public Sub HistoryShowsTheBalanceOfChargesAndPayments()
        Dim nPatient As Integer = NewPatient()
        ' One charge of 2 units at 25 and a 30 cash payment give due 2 × 25 = 50, paid 30 and
        ' balance 50 − 30 = 20.
        NewPayment(nPatient, Today, 1, {NewCode(Nothing), 2, 25D}, {0, 0, 30D, "Cash"})
        Dim f As PatientFeeHistory = Open(nPatient)
        Assert.Equal(50D, Amount(f, "txtTotalDue"))
        Assert.Equal(30D, Amount(f, "txtTotalPaid"))
        Assert.Equal(20D, Amount(f, "txtTotalBalance"))
        ' With a positive balance the label reads "Outstanding:" and the past-due statement button
        ' is enabled; a negative balance turns the label to "Credit:", as the membership test
        ' shows.
        Assert.Equal("Outstanding:", Ctl(Of Label)(f, "lblOutstanding").Text)
        Assert.True(Ctl(Of Button)(f, "pbCreatePastDueStatment").Enabled)
        Assert.Contains(Rows(Grid(f)), Function(r) sNullToEmpty(r(3)) = "Payment - Cash")
        ' The grid also carries a summary row with the balance in the current culture's currency
        ' format.
        Assert.Contains(Rows(Grid(f)), Function(r) sNullToEmpty(r(3)) = "Balance Due: " & 20D.ToString("c"))
    End Sub

    <Fact>
    Public Sub CaseDatesReversedOrderAndFilterChoicesNarrowTheHistory()
        Dim nPatient As Integer = NewPatient()
        Dim nCode As Integer = NewCode(Nothing)
        Exec("INSERT INTO cases (patient_id, case_id, case_description, pay_type) VALUES (@p0, 2, 'Knee', 'Cash')", nPatient)
        ' Case 1 gets a 40 charge paid 10 on 10 January and case 2 a 60 charge in March. A 99
        ' charge on 1 February is then marked reversed.
        NewPayment(nPatient, #1/10/2024#, 1, {nCode, 1, 40D}, {0, 0, 10D, "Cash"})
        NewPayment(nPatient, #3/10/2024#, 2, {nCode, 1, 60D})
        Exec("UPDATE patient_payment SET reversed = 'Y' WHERE payment_id = @p0", NewPayment(nPatient, #2/1/2024#, 1, {nCode, 1, 99D}))
        Dim f As PatientFeeHistory = Open(nPatient)
        ' The total due is 40 + 60 = 100 across both cases; the reversed 99 is not counted.
        Assert.Equal(100D, Amount(f, "txtTotalDue"))
        Dim cmbCases As ComboBox = Ctl(Of ComboBox)(f, "cmbCases")
        cmbCases.SelectedIndex = 0          ' the newest case first: Knee
        Assert.Equal(60D, Amount(f, "txtTotalDue"))
        ' The last case entry together with a January-only date range leaves just the 40 charge.
        cmbCases.SelectedIndex = cmbCases.Items.Count - 1
        Ctl(Of CheckBox)(f, "cbUseDates").Checked = True
        Ctl(Of DateTimePicker)(f, "dtpFromDate").Value = #1/1/2024#
        Ctl(Of DateTimePicker)(f, "dtpToDate").Value = #1/31/2024#
        Press(f, "pbRefresh")
        Assert.Equal(40D, Amount(f, "txtTotalDue"))
        Ctl(Of CheckBox)(f, "cbUseDates").Checked = False
        Assert.DoesNotContain(Rows(Grid(f)), Function(r) sNullToEmpty(r("reversed")) = "Y")
        Ctl(Of CheckBox)(f, "cbIncludeReversed").Checked = True
        Assert.Contains(Rows(Grid(f)), Function(r) sNullToEmpty(r("reversed")) = "Y")
        ' After the date range is switched off and reversed rows are included, the reversed row is
        ' listed yet the total due is back to 100. Reversed transactions are shown but not added
        ' in.
        Assert.Equal(100D, Amount(f, "txtTotalDue"))
        Ctl(Of CheckBox)(f, "cbReverseOrder").Checked = True
        ' Reverse order puts the oldest row first, so the default order is newest first.
        Assert.Equal(#1/10/2024#, CDate(Grid(f)(1, "paymentdt")))
        Dim cmbFilter As ComboBox = Ctl(Of ComboBox)(f, "cmbFilter")
        cmbFilter.SelectedIndex = cmbFilter.FindStringExact("Charges Only")
        Press(f, "pbRefresh")
        ' Charges Only hides payment rows and zeroes the paid total, so the balance shows the full
        ' 100 of charges.
        Assert.Equal(0D, Amount(f, "txtTotalPaid"))
        Assert.Equal(100D, Amount(f, "txtTotalBalance"))
        Assert.DoesNotContain(Rows(Grid(f)), Function(r) r.Visible AndAlso sNullToEmpty(r(3)) = "Payment - Cash")
    End Sub

    <Fact>
    Public Sub ReversingATransactionRestoresTheBalanceAndTheStock()
        Dim nPatient As Integer = NewPatient()
        Dim nItem As Integer = NewCode(5)
        ' Yesterday's 50 charge stays open. Today's transaction sells 2 units of an item at 10 and
        ' takes 50 cash and 20 by card, so charges 50 + 20 and payments 50 + 20 leave a balance of
        ' 0.
        NewPayment(nPatient, Today.AddDays(-1), 1, {NewCode(Nothing), 1, 50D})
        Dim nPayment As Integer = NewPayment(nPatient, Today, 1, {nItem, 2, 10D}, {0, 0, 50D, "Cash"}, {0, 0, 20D, "Visa", "9000123"})
        Dim nAppt As Integer = GetKey("appointments", "appointment_id")
        ' The appointment and the transaction point at each other, so the reversal can be seen to
        ' clear the appointment's payment_id.
        Exec("INSERT INTO appointments (appointment_id, patient_id, case_id, payment_id) VALUES (@p0, @p1, 1, @p2)", nAppt, nPatient, nPayment)
        Exec("UPDATE patient_payment SET appointment_id = @p0 WHERE payment_id = @p1", nAppt, nPayment)
        Dim f As PatientFeeHistory = Open(nPatient)
        Assert.Equal(0D, Amount(f, "txtTotalBalance"))
        Ctl(Of CheckBox)(f, "cbReverseOrder").Checked = True        ' the item line comes before the card line
        SelectLine(f, nPayment)
        gXChargeEnabled = True          ' the card line goes to the card processor (the stand-in)
        Try
            ' a declined void leaves the transaction as it was
            Assert.Equal("The card processor did not reverse the card payment, so the transaction was not reversed.",
                         Answering(Sub() Menu(f, "miReverseTransaction").PerformClick()).Last)
            ' After the decline, reversed stays null and the item's stock stays at 5.
            Assert.True(IsDBNull(Value("SELECT reversed FROM patient_payment WHERE payment_id = @p0", nPayment)))
            Assert.Equal(5, CInt(Value("SELECT quantity FROM cpt_codes WHERE cpt_code_id = @p0", nItem)))
            ' XC_StandInApprove(1) lets the next card void through. The same reversal then shows
            ' two messages and completes.
            XC_StandInApprove(1)
            SelectLine(f, nPayment)
            Assert.Equal(2, Answering(Sub() Menu(f, "miReverseTransaction").PerformClick()).Count)
        Finally
            ' Both settings are put back in Finally even when an assertion fails, so other tests
            ' run with card processing off.
            XC_StandInApprove(0)
            gXChargeEnabled = False
        End Try
        ' Once the transaction is reversed, only yesterday's 50 remains owed. The item's stock is
        ' 5 + 2 = 7, and the appointment no longer points at the transaction.
        Assert.Equal("Y", Value("SELECT reversed FROM patient_payment WHERE payment_id = @p0", nPayment))
        Assert.Equal(50D, Amount(f, "txtTotalBalance"))
        Assert.Equal(7, CInt(Value("SELECT quantity FROM cpt_codes WHERE cpt_code_id = @p0", nItem)))
        Assert.True(IsDBNull(Value("SELECT payment_id FROM appointments WHERE appointment_id = @p0", nAppt)))
    End Sub

    <Fact>
    Public Sub AClaimedTransactionIsNeitherEditedNorReversedButWithinTheClaim()
        Dim nPatient As Integer = NewPatient()
        Dim nPayment As Integer = NewPayment(nPatient, Today, 1, {NewCode(Nothing), 1, 40D})
        Exec("UPDATE patient_payment SET claim_generated = 'Y' WHERE payment_id = @p0", nPayment)
        Dim f As PatientFeeHistory = Open(nPatient)
        SelectLine(f, nPayment)
        ' A claimed transaction gives one message for edit and one for reverse, and it stays
        ' unreversed. Only the within-claim reversal marks it 'Y', leaving a total due of 0
        ' because its 40 charge was the only one.
        Assert.Contains("cannot be edited", Answering(Sub() Menu(f, "miEditTransaction").PerformClick()).Single)
        Assert.Contains("cannot be reversed", Answering(Sub() Menu(f, "miReverseTransaction").PerformClick()).Single)
        Assert.True(IsDBNull(Value("SELECT reversed FROM patient_payment WHERE payment_id = @p0", nPayment)))
        Answering(Sub() Menu(f, "miReverseTransWithinClaim").PerformClick())
        Assert.Equal("Y", Value("SELECT reversed FROM patient_payment WHERE payment_id = @p0", nPayment))
        Assert.Equal(0D, Amount(f, "txtTotalDue"))
    End Sub

    <Fact>
    Public Sub ReturningAnItemRefundsItAndPutsItBackInStock()
        Dim nPatient As Integer = NewPatient()
        Dim nItem As Integer = NewCode(3)
        ' The item has 3 in stock; 2 units at 10 are sold and paid with 20 cash.
        Dim nPayment As Integer = NewPayment(nPatient, Today, 1, {nItem, 2, 10D}, {0, 0, 20D, "Cash"})
        gnCurrentPatientId = nPatient
        Dim f As PatientFeeHistory = Open(nPatient)
        SelectLine(f, nPayment)
        Dim rw As ReturnWindow = Opened(Of ReturnWindow)(Sub() Menu(f, "miReturnItem").PerformClick())
        ' Row 1 of the billed codes is marked for return and a refund of 5 is entered with no
        ' method. The save refuses this without marking the line returned.
        Grid(rw, "fgBilledCodes")(1, "mark") = True
        Grid(rw, "fgPayments")(1, 1) = 5D
        Assert.Contains("You must enter a payment method.", Answering(Sub() Press(rw, "swButtonSave")))
        Assert.True(IsDBNull(Value("SELECT returned FROM patient_payment_detail WHERE payment_id = @p0 AND cpt_code_id <> 0", nPayment)))
        Grid(rw, "fgPayments")(1, 0) = "Cash"
        ' With Cash and −20, the refund for both units at 10 saves.
        Grid(rw, "fgPayments")(1, 1) = -20D
        Answering(Sub() Press(rw, "swButtonSave"))
        ' The refund is a new transaction, the patient's highest payment_id, and its charge line
        ' points back to the sold line through parent_detail_id. The sold line is marked returned,
        ' and stock goes from 3 to 3 + 2 = 5.
        Dim nRefund As Integer = CInt(Value("SELECT MAX(payment_id) FROM patient_payment WHERE patient_id = @p0", nPatient))
        Assert.NotEqual(nPayment, nRefund)
        Assert.Equal(DetailId(nPayment, True), CInt(Value("SELECT parent_detail_id FROM patient_payment_detail WHERE payment_id = @p0 AND cpt_code_id <> 0", nRefund)))
        Assert.Equal("Y", Value("SELECT returned FROM patient_payment_detail WHERE payment_id = @p0 AND cpt_code_id <> 0", nPayment))
        Assert.Equal(5, CInt(Value("SELECT quantity FROM cpt_codes WHERE cpt_code_id = @p0", nItem)))
        ' The history shows the refund as "Return - Cash" without being reopened.
        Assert.Contains(Rows(Grid(f)), Function(r) sNullToEmpty(r(3)) = "Return - Cash")
    End Sub

    <Fact>
    Public Sub HistoryReceiptsAndPastDueLettersAreLaidOutForPrinting()
        Dim nPatient As Integer = NewPatient()
        Dim nCode As Integer = NewCode(Nothing)
        ' Dated 40 days back, a 40 charge paid 15 leaves 40 − 15 = 25, which the printed history
        ' shows.
        Dim nPayment As Integer = NewPayment(nPatient, Today.AddDays(-40), 1, {nCode, 1, 40D}, {0, 0, 15D, "Cash"})
        Dim f As PatientFeeHistory = Open(nPatient)
        SelectLine(f, nPayment)
        Dim rv As SchedulerShared.ReportViewer = Nothing
        ' Printing the history runs inside Answering, so any prompt it shows is answered before
        ' the viewer opens.
        Answering(Sub() rv = Opened(Of SchedulerShared.ReportViewer)(Sub() Press(f, "pbPrintHistory")))
        Assert.Contains("Payment - Cash", ReportText(rv))
        Assert.Contains(25D.ToString("c"), ReportText(rv))
        rv = Opened(Of SchedulerShared.ReportViewer)(Sub() Press(f, "pbPrintAllReceipt"))
        ' The full receipt names the transaction number and the code text "C" plus its key. The
        ' payments-only receipt below leaves the charge code out.
        Assert.Contains("Receipt #" & nPayment, ReportText(rv))
        Assert.Contains("C" & nCode, ReportText(rv))
        rv = Opened(Of SchedulerShared.ReportViewer)(Sub() Menu(f, "miPrintPaymentsReceipt").PerformClick())
        Assert.DoesNotContain("C" & nCode, ReportText(rv))
        Assert.Contains("Payment - Cash", ReportText(rv))
        rv = Opened(Of SchedulerShared.ReportViewer)(Sub() Menu(f, "miCreatePastDueNotice").PerformClick())
        ' The past-due notice counts the age from the transaction date, here 40 days.
        Assert.Contains("(40 days)", ReportText(rv))
        Ctl(Of ComboBox)(f, "cmbCases").SelectedIndex = 0
        rv = Opened(Of SchedulerShared.ReportViewer)(Sub() Menu(f, "miCreatePastDueStatement").PerformClick())
        Assert.Contains("Statement", ReportText(rv))
        ' The statement viewer's panel shows an E-mail button.
        Assert.True(rv.Controls.OfType(Of Panel).Single.Controls.OfType(Of Button).Single(Function(b) b.Text = "E-mail").Visible)
    End Sub

    <Fact>
    Public Sub BalanceWindowsOpenedFromTheHistoryUpdateIt()
        Dim nPatient As Integer = NewPatient()
        ' A 40 charge and a 10 payment are made. The charge's patient balance is set to 30, and a
        ' PatientPayment distribution of 10 links the payment line to the charge, so the history
        ' reads 30 owed.
        Dim nPayment As Integer = NewPayment(nPatient, Today, 1, {NewCode(Nothing), 1, 40D}, {0, 0, 10D, "Cash"})
        Dim nCharge As Integer = DetailId(nPayment, True)
        Exec("UPDATE patient_payment_detail SET pat_balance = 30 WHERE detail_id = @p0", nCharge)
        Exec("INSERT INTO insurance_payment_distribution (insurance_payment_distrib_id, payment_id, detail_id, orig_payment_id, orig_detail_id, trans_amt, trans_code, distrib_dt) " &
             "VALUES (@p0, @p1, @p2, @p1, @p3, 10, 'PatientPayment', @p4)", GetKey("insurance_payment_distribution", "insurance_payment_distrib_id"), nPayment, nCharge, DetailId(nPayment, False), Today)
        Dim f As PatientFeeHistory = Open(nPatient)
        Assert.Equal(30D, Amount(f, "txtPatientOwes"))
        ' The payment row is selected so the distribution window lists the 10 applied to the
        ' charge.
        SelectLine(f, nPayment, "PaymentRow")
        Dim pd As PaymentDistribution = Opened(Of PaymentDistribution)(Sub() Menu(f, "miShowDistribution").PerformClick())
        Assert.Equal(10D, CDec(Grid(pd, "fgDistribution")(1, "colAmount")))
        SelectLine(f, nPayment, "")
        ' The unstyled row is the charge line; entering 12 as its patient balance and saving
        ' refreshes the history to 12.
        Dim ab As AdjustPatientBalances = Opened(Of AdjustPatientBalances)(Sub() Menu(f, "miAdjustAllocated").PerformClick())
        Ctl(Of TextBox)(ab, "txtPatBalance").Text = "12"
        Press(ab, "swButtonSave")
        Assert.Equal(12D, Amount(f, "txtPatientOwes"))
        Exec("UPDATE patient_payment_detail SET ins_balance = 25, ins_due_amt = 25 WHERE detail_id = @p0", nCharge)
        Ctl(Of ComboBox)(f, "cmbCases").SelectedIndex = 0
        ' With 25 put on the charge's insurance balance, option 2 moves it to the patient, who
        ' then owes 12 + 25 = 37.
        Dim ab2 As AdjustPatientBalances2 = Opened(Of AdjustPatientBalances2)(Sub() Press(f, "pbUpdateBalances"))
        Ctl(Of ComboBox)(ab2, "cmbOption").SelectedIndex = 2      ' balances belong to the patient
        Answering(Sub() Press(ab2, "swButtonSave"))
        Assert.Equal(37D, Amount(f, "txtPatientOwes"))
    End Sub

    <Fact>
    Public Sub ANegativeInsuranceBalanceIsSettledAsTheExtraAdjustmentOptionSays()
        Dim nPatient As Integer = NewPatient()
        Dim nCode As Integer = NewCode(Nothing)
        ' The code is filed to insurance and the case is switched to the new insurance company
        ' before the 100 charge is made.
        Exec("UPDATE cpt_codes SET file_to_insurance = 'Y' WHERE cpt_code_id = @p0", nCode)
        Dim nIns As Integer = GetKey("insurance", "insurance_id")
        Exec("INSERT INTO insurance (insurance_id, name) VALUES (@p0, 'Extra')", nIns)
        Exec("UPDATE cases SET insurance_id = @p1, pay_type = 'Insurance' WHERE patient_id = @p0", nPatient, nIns)
        Dim nPayment As Integer = NewPayment(nPatient, Today, 1, {nCode, 1, 100D})
        Dim nCharge As Integer = DetailId(nPayment, True)
        Dim nAdjust As Integer = 0
        ' paid 80, patient owes 20, and an extra adjustment of 20 leaves the insurance at -20
        For Each a As Object() In {New Object() {80D, "PrimInsPayment"}, New Object() {20D, "PatientResp"}, New Object() {20D, "PrimInsAdjust"}}
            ' nAdjust ends holding the key of the last row, the PrimInsAdjust of 20, which the
            ' assertions look up afterwards.
            nAdjust = GetKey("insurance_payment_distribution", "insurance_payment_distrib_id")
            Exec("INSERT INTO insurance_payment_distribution (insurance_payment_distrib_id, insurance_payment_id, payment_id, detail_id, distrib_dt, trans_amt, trans_code) VALUES (@p0, 1, @p1, @p2, @p3, @p4, @p5)",
                 nAdjust, nPayment, nCharge, Today, a(0), a(1))
        Next
        Dim Settle = Sub(nOption As Integer)
                         ' Settle opens the balance window directly on the patient, case 1 and 20.
                         ' It chooses recalculation and the given extra adjustment choice, then
                         ' saves.
                         Dim ab2 As AdjustPatientBalances2 = Show(New AdjustPatientBalances2(nPatient, 1, 20D))
                         Ctl(Of ComboBox)(ab2, "cmbOption").SelectedIndex = 0      ' recalculate
                         Ctl(Of ComboBox)(ab2, "cmbExtraAdjustment").SelectedIndex = nOption
                         Answering(Sub() Press(ab2, "swButtonSave"))
                     End Sub
        ' Each balance is read through decNullToZero and printed as a whole number, giving
        ' "patient,insurance".
        Dim Balances As Func(Of String) = Function() String.Join(",", {"pat_balance", "ins_balance"}.Select(
            Function(c) decNullToZero(Value("SELECT " & c & " FROM patient_payment_detail WHERE detail_id = @p0", nCharge)).ToString("0")))
        Settle(1)       ' the adjustments were right: the patient owes nothing
        Assert.Equal("0,0", Balances())
        ' Choice 1 keeps the PrimInsAdjust row in place.
        Assert.Equal("PrimInsAdjust", Value("SELECT trans_code FROM insurance_payment_distribution WHERE insurance_payment_distrib_id = @p0", nAdjust))
        Settle(0)       ' the extra adjustment was a mistake: it goes and the patient owes the 20
        ' Choice 0 deletes the adjustment row, so its trans_code reads null. With 100 − 80 = 20
        ' left, that 20 is the patient's and insurance owes 0.
        Assert.Equal("20,0", Balances())
        Assert.Null(Value("SELECT trans_code FROM insurance_payment_distribution WHERE insurance_payment_distrib_id = @p0", nAdjust))
    End Sub

    <Fact>
    Public Sub QuickFixesMoveOrClearALinesBalances()
        Dim nPatient As Integer = NewPatient()
        Dim nPayment As Integer = NewPayment(nPatient, Today, 1, {NewCode(Nothing), 1, 50D})
        Dim nCharge As Integer = DetailId(nPayment, True)
        ' The 50 charge is split as 20 for the patient and 30 for insurance, in both balance and
        ' due amount.
        Exec("UPDATE patient_payment_detail SET pat_balance = 20, pat_due_amt = 20, ins_balance = 30, ins_due_amt = 30 WHERE detail_id = @p0", nCharge)
        Dim f As PatientFeeHistory = Open(nPatient)
        Dim Balances As Func(Of String) = Function() String.Join(",", {"pat_balance", "pat_due_amt", "ins_balance", "ins_due_amt"}.Select(
            Function(c) decNullToZero(Value("SELECT " & c & " FROM patient_payment_detail WHERE detail_id = @p0", nCharge)).ToString("0")))
        SelectLine(f, nPayment, "")
        Answering(Sub() Menu(f, "miSwapPatientBalTiIns").PerformClick())
        ' The swap moves the patient's 20 to insurance: 30 + 20 = 50 in both insurance fields and
        ' 0 in both patient fields.
        Assert.Equal("0,0,50,50", Balances())
        SelectLine(f, nPayment, "")
        Answering(Sub() Menu(f, "mmuInsBalToZero").PerformClick())
        ' After the insurance balance is zeroed, a patient balance of 5 is put back so that
        ' clearing it can be seen.
        Exec("UPDATE patient_payment_detail SET pat_balance = 5 WHERE detail_id = @p0", nCharge)
        SelectLine(f, nPayment, "")
        Answering(Sub() Menu(f, "mmuPatBalToZero").PerformClick())
        ' Each clear sets only the balance: ins_due_amt stays 50 while ins_balance and pat_balance
        ' end at 0.
        Assert.Equal("0,0,0,50", Balances())
    End Sub

    <Fact>
    Public Sub AMembershipPaymentSetAsPrepaidBecomesCredit()
        Dim nPatient As Integer = NewPatient()
        ' The membership charge uses cpt_code_id −1 with "Gold Plan" as its description. It is
        ' paid with 60 cash and tied to a membership bill.
        Dim nPayment As Integer = NewPayment(nPatient, Today, 1, {-1, 1, 60D, "Gold Plan"}, {0, 0, 60D, "Cash"})
        Exec("UPDATE patient_payment SET patient_membership_bill_id = 7 WHERE payment_id = @p0", nPayment)
        ' The charge is set as fully paid, and a 60 PatientPayment distribution links it to the
        ' cash line, so the balance starts at 0.
        Exec("UPDATE patient_payment_detail SET pat_balance = 0, pat_payments = 60 WHERE payment_id = @p0 AND cpt_code_id <> 0", nPayment)
        Exec("INSERT INTO insurance_payment_distribution (insurance_payment_distrib_id, payment_id, detail_id, orig_payment_id, orig_detail_id, trans_amt, trans_code, distrib_dt) " &
             "VALUES (@p0, @p1, @p2, @p1, @p3, 60, 'PatientPayment', @p4)", GetKey("insurance_payment_distribution", "insurance_payment_distrib_id"), nPayment, DetailId(nPayment, True), DetailId(nPayment, False), Today)
        Dim f As PatientFeeHistory = Open(nPatient)
        Assert.Equal(0D, Amount(f, "txtTotalBalance"))
        SelectLine(f, nPayment, "PaymentRow")
        ' Setting the payment as prepaid moves the 60 to the payment line's unused amount and
        ' deletes its distributions. The 60 becomes credit: the balance is 0 − 60 = −60 and the
        ' label reads "Credit:".
        Answering(Sub() Menu(f, "miMembershipPrepaid").PerformClick())
        Assert.Equal(60D, CDec(Value("SELECT unused_payment_amt FROM patient_payment_detail WHERE detail_id = @p0", DetailId(nPayment, False))))
        Assert.Equal(0, CInt(Value("SELECT COUNT(*) FROM insurance_payment_distribution WHERE payment_id = @p0", nPayment)))
        Assert.Equal(-60D, Amount(f, "txtTotalBalance"))
        Assert.Equal("Credit:", Ctl(Of Label)(f, "lblOutstanding").Text)
    End Sub

    <Fact>
    Public Sub InsurancePaymentsAreSummedAfterTheirTransactionAndAnExtraAdjustmentCanBeDeleted()
        Dim nPatient As Integer = NewPatient()
        Dim nPayment As Integer = NewPayment(nPatient, Today, 1, {NewCode(Nothing), 1, 100D})
        Dim nInsPayment As Integer = GetKey("insurance_payments", "insurance_payment_id")
        Exec("INSERT INTO insurance_payments (insurance_payment_id, payment_date, check_insurance_no) VALUES (@p0, @p1, '555')", nInsPayment, Today)
        Dim nAdjust As Integer = 0
        ' One insurance check pays 30 and 10 against the 100 charge and adds a 5 adjustment;
        ' nAdjust keeps the adjustment's key.
        For Each a As Object() In {New Object() {30D, "PrimInsPayment"}, New Object() {10D, "PrimInsPayment"}, New Object() {5D, "PrimInsAdjust"}}
            nAdjust = GetKey("insurance_payment_distribution", "insurance_payment_distrib_id")
            Exec("INSERT INTO insurance_payment_distribution (insurance_payment_distrib_id, insurance_payment_id, payment_id, detail_id, distrib_dt, trans_amt, trans_code) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)",
                 nAdjust, nInsPayment, nPayment, DetailId(nPayment, True), Today, a(0), a(1))
        Next
        ' Insurance billing is switched on for this test and off again in Finally.
        gInsuranceBillingEnabled = True
        Try
            Dim f As PatientFeeHistory = Open(nPatient)
            Dim cmbFilter As ComboBox = Ctl(Of ComboBox)(f, "cmbFilter")
            cmbFilter.SelectedIndex = cmbFilter.FindStringExact("Ins Pmts After Trans")
            Press(f, "pbRefresh")
            ' Ins Pmts After Trans leaves 100 − 30 − 10 − 5 = 55 and sums the two payments into
            ' one row of 40 under the translated code.
            Assert.Equal(55D, Amount(f, "txtTotalBalance"))
            Assert.Equal(40D, CDec(Rows(Grid(f)).Single(Function(r) r.Visible AndAlso sNullToEmpty(r(3)) = TranslateTransCode("PrimInsPayment"))("total")))
            cmbFilter.SelectedIndex = cmbFilter.FindStringExact("Include Details")
            Press(f, "pbRefresh")
            ' With Include Details, each distribution gets its own InsPaymentRow whose Payment_Id
            ' column holds the distribution key, so the adjustment row is found by nAdjust.
            ' Deleting it removes the stored row.
            Grid(f).Select(Rows(Grid(f)).Single(Function(r) r.Style IsNot Nothing AndAlso r.Style.Name = "InsPaymentRow" AndAlso intNullToEmpty(r("Payment_Id")) = nAdjust).Index, 3)
            Answering(Sub() Menu(f, "miDeleteAdjustment").PerformClick())
            Assert.Null(Value("SELECT trans_code FROM insurance_payment_distribution WHERE insurance_payment_distrib_id = @p0", nAdjust))
        Finally
            gInsuranceBillingEnabled = False
        End Try
    End Sub

    <Fact>
    Public Sub TransactionAppointmentAndPointingWindowsOpenForThePatient()
        Dim nPatient As Integer = NewPatient()
        Dim nCode As Integer = NewCode(Nothing)
        Dim nPayment As Integer = NewPayment(nPatient, Today, 1, {nCode, 1, 40D})
        Dim nVisit As Integer = GetKey("visits", "visit_id")
        Exec("INSERT INTO visits (visit_id, patient_id, case_id, visit_date) VALUES (@p0, @p1, 1, @p2)", nVisit, nPatient, Today)
        Exec("INSERT INTO phys_exam_diagnosis (visit_id, diagnostic_id, sequence_no) VALUES (@p0, 1, 1)", nVisit)
        Exec("INSERT INTO phys_exam_charges (visit_id, cpt_code_id, item_count, icd_1) VALUES (@p0, @p1, 1, 1)", nVisit, nCode)
        Dim f As PatientFeeHistory = Open(nPatient)
        SelectLine(f, nPayment)
        Dim dx As DXPointing = Nothing
        ' Every window is opened inside one Answering call, so prompts from any of them are
        ' answered. The pointing window must come up on this patient and case 1.
        Answering(Sub()
                      Opened(Of PatientPayment)(Sub() Press(f, "pbViewDetails"))
                      Opened(Of PatientPayment)(Sub() Press(f, "pbNew"))
                      Opened(Of PatientPayment)(Sub() Menu(f, "miEditTransaction").PerformClick())
                      Opened(Of ViewAppointments)(Sub() Press(f, "pbViewAppointments"))
                      dx = Opened(Of DXPointing)(Sub() Menu(f, "miDiagnosisPointing").PerformClick())
                  End Sub)
        Assert.Equal(nPatient, dx.PatientId)
        Assert.Equal(1, dx.CaseId)
    End Sub

End Class
