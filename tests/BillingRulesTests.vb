Imports melralin.solutions.globals

''' <summary>
''' The billing rules the payment and history screens rest on: how payments pay charges, the
''' balances shown, the deductible met, and what a reversal puts back. Each test uses a patient of
''' its own.
''' </summary>
Public Class BillingRulesTests

    ' A transaction of the patient on case 1, with a charge line for each amount (patient share only).
    Private Shared Function Transaction(ByVal nPatientId As Integer, ByVal dtPayment As Date, ByVal ParamArray aCharges() As Decimal) As Integer
        ' Takes a fresh payment key, writes the header on case 1 with calc_level 1, then adds one
        ' patient-only charge line per amount. With no amounts the transaction is empty, and tests
        ' use that form to carry a payment line alone.
        Dim nPaymentId As Integer = swglobals.GetKey("patient_payment", "payment_id")
        Exec("INSERT INTO patient_payment (payment_id, patient_id, case_id, payment_dt, calc_level) VALUES (@p0, @p1, 1, @p2, 1)", nPaymentId, nPatientId, dtPayment)
        For Each decAmt As Decimal In aCharges
            Charge(nPaymentId, decAmt, 0D)
        Next
        Return nPaymentId
    End Function

    ''' <summary>
    ''' Sets amt and total_amt to the sum of both shares and splits balances and dues by share. For
    ''' example, Charge(id, 20, 80) writes amt 100, pat_balance 20 and ins_balance 80.
    ''' </summary>
    Private Shared Sub Charge(ByVal nPaymentId As Integer, ByVal decPatient As Decimal, ByVal decInsurance As Decimal)
        Exec("INSERT INTO patient_payment_detail (payment_id, cpt_code_id, units, amt, total_amt, pat_balance, ins_balance, pat_due_amt, ins_due_amt) VALUES (@p0, 1, 1, @p1, @p1, @p2, @p3, @p2, @p3)",
             nPaymentId, decPatient + decInsurance, decPatient, decInsurance)
    End Sub

    ' A payment line saved and applied the way the payment screen does it.
    Private Shared Sub Pay(ByVal nPatientId As Integer, ByVal nPaymentId As Integer, ByVal decAmount As Decimal, Optional ByVal sType As String = "Cash")
        ' A payment line is marked by cpt_code_id 0 and units 0, and its description carries the
        ' payment type. ChargeOwed relies on that marking to skip it.
        Exec("INSERT INTO patient_payment_detail (payment_id, cpt_code_id, units, amt, description) VALUES (@p0, 0, 0, @p1, @p2)", nPaymentId, decAmount, sType)
        ' Reads the new line's id back as the highest detail_id on the payment. This takes for
        ' granted that detail ids grow with each insert.
        Dim nDetailId As Integer = CInt(Value("SELECT MAX(detail_id) FROM patient_payment_detail WHERE payment_id = @p0", nPaymentId))
        ' The last flag is True only for "Prepaid Credit". The prepaid test shows such a payment
        ' spends earlier credit instead of adding to it.
        swglobals.ApplyPatientPaymentToPatientResponsibility(nPatientId, 1, nPaymentId, nDetailId, Today, decAmount, sType = "Prepaid Credit")
    End Sub

    Private Shared Sub Reverse(ByVal nPatientId As Integer, ByVal nPaymentId As Integer)
        ' The header is flagged reversed before ReversePatientPayment is asked to undo what the
        ' payment applied.
        Exec("UPDATE patient_payment SET reversed = 'Y' WHERE payment_id = @p0", nPaymentId)
        swglobals.ReversePatientPayment(nPatientId, nPaymentId)
    End Sub

    ''' <summary>
    ''' The result comes back through the ByRef argument. Credit reads positive and money owed
    ''' negative: paying 130 on 100 gives 30, and paying 60 on 100 gives -40.
    ''' </summary>
    Private Shared Function Balance(ByVal nPatientId As Integer) As Decimal
        Dim decBalance As Decimal
        swglobals.CalculateCurrentBalance(nPatientId, decBalance)
        Return decBalance
    End Function

    ''' <summary>
    ''' Reads pat_balance of the transaction's charge line. Every caller gives the transaction
    ''' exactly one charge line.
    ''' </summary>
    Private Shared Function ChargeOwed(ByVal nPaymentId As Integer) As Decimal
        Return CDec(Value("SELECT pat_balance FROM patient_payment_detail WHERE payment_id = @p0 AND cpt_code_id <> 0", nPaymentId))
    End Function

    Private Shared Function NewPatient() As Integer
        TestDatabase.Connect()
        ' Posting order goes back to "Default" for each test, because one test switches it to
        ' "Current".
        swglobals.gPatientPaymentPostingOrder = "Default"
        ' The key is used as the patient id without any patient row being written.
        Return swglobals.GetKey("patient", "patient_id")
    End Function

    <Fact>
    Public Sub PaymentPaysItsChargeAndKeepsTheRestAsCredit()
        Dim nPatientId As Integer = NewPatient()
        ' A 100 charge paid with 130 leaves the charge at 0 and 30 over. The current balance shows
        ' that as +30, while CalculatePatientBalance gives the same money as -30.
        Dim nPaymentId As Integer = Transaction(nPatientId, Today, 100D)
        Pay(nPatientId, nPaymentId, 130D)
        Dim decPatientBal As Decimal
        swglobals.CalculatePatientBalance(nPatientId, decPatientBal)
        Assert.Equal(0D, ChargeOwed(nPaymentId))
        Assert.Equal(30D, Balance(nPatientId))
        Assert.Equal(-30D, decPatientBal)
    End Sub

    <Fact>
    Public Sub UnpaidChargeIsDueFromItsDate()
        Dim nPatientId As Integer = NewPatient()
        ' The charge is dated 40 days back. Paying 60 of 100 leaves -40, and the past-due date
        ' returned is the charge's own date.
        Dim nPaymentId As Integer = Transaction(nPatientId, Today.AddDays(-40), 100D)
        Pay(nPatientId, nPaymentId, 60D)
        Dim decBalance As Decimal
        Dim sPastDue As String = Nothing
        swglobals.CalculateCurrentBalance(nPatientId, decBalance, sPastDue)
        Assert.Equal(-40D, decBalance)
        Assert.Equal(40, Today.Subtract(CDate(sPastDue)).Days)
    End Sub

    <Fact>
    Public Sub InsuranceShareIsLeftOutOnlyWithInsuranceAdjustment()
        Dim nPatientId As Integer = NewPatient()
        ' The transaction starts empty, so its only charge is the 20 patient / 80 insurance line
        ' added next.
        Dim nPaymentId As Integer = Transaction(nPatientId, Today)
        Charge(nPaymentId, 20D, 80D)
        Pay(nPatientId, nPaymentId, 20D)
        ' Paying the 20 clears the patient share, yet the balance still counts the 80 insurance
        ' share until AdjustBalanceWithInsurance takes it out.
        Dim decBalance As Decimal = Balance(nPatientId)
        Assert.Equal(-80D, decBalance)
        swglobals.AdjustBalanceWithInsurance(nPatientId, decBalance)
        Assert.Equal(0D, decBalance)
    End Sub

    <Fact>
    Public Sub ReversedPaymentLeavesTheChargeOwedAgain()
        Dim nPatientId As Integer = NewPatient()
        ' The charge and the payment sit on separate transactions. Under "Default" posting, the
        ' 100 paid on today's empty transaction pays the older charge.
        Dim nCharges As Integer = Transaction(nPatientId, Today.AddDays(-3), 100D)
        Dim nPayment As Integer = Transaction(nPatientId, Today)
        Pay(nPatientId, nPayment, 100D)
        Assert.Equal(0D, Balance(nPatientId))
        Reverse(nPatientId, nPayment)
        ' Once the payment is reversed, its 100 is taken off the charge, which is owed in full
        ' again.
        Assert.Equal(-100D, Balance(nPatientId))
        Assert.Equal(100D, ChargeOwed(nCharges))
    End Sub

    <Fact>
    Public Sub ReversedChargeGivesItsPaymentBackAsCredit()
        Dim nPatientId As Integer = NewPatient()
        ' Here the charge is reversed instead of the payment. The 100 already paid has nothing
        ' left to pay and turns into credit.
        Dim nCharges As Integer = Transaction(nPatientId, Today.AddDays(-3), 100D)
        Pay(nPatientId, Transaction(nPatientId, Today), 100D)
        Reverse(nPatientId, nCharges)
        Assert.Equal(100D, Balance(nPatientId))
    End Sub

    <Fact>
    Public Sub PrepaidCreditSpendsEarlierCreditAndComesBackOnReversal()
        Dim nPatientId As Integer = NewPatient()
        ' 50 paid on an empty transaction ten days back leaves a credit of 50.
        Pay(nPatientId, Transaction(nPatientId, Today.AddDays(-10)), 50D)
        Dim nVisit As Integer = Transaction(nPatientId, Today, 30D)
        ' A 30 prepaid-credit payment pays the 30 visit from the earlier credit, so credit drops
        ' 50 → 20 rather than rising. Reversing the visit gives the 30 back, for 50.
        Pay(nPatientId, nVisit, 30D, "Prepaid Credit")
        Assert.Equal(0D, ChargeOwed(nVisit))
        Assert.Equal(20D, Balance(nPatientId))
        Reverse(nPatientId, nVisit)
        Assert.Equal(50D, Balance(nPatientId))
    End Sub

    <Fact>
    Public Sub CurrentPostingOrderPaysOnlyItsOwnTransaction()
        Dim nPatientId As Integer = NewPatient()
        ' The 40 charge from five days back stays open while the posting order is switched.
        Dim nOld As Integer = Transaction(nPatientId, Today.AddDays(-5), 40D)
        swglobals.gPatientPaymentPostingOrder = "Current"
        Try
            Dim nVisit As Integer = Transaction(nPatientId, Today, 30D)
            ' Under "Current", the 50 pays only the 30 visit on its own transaction. The old 40
            ' charge is untouched and 20 is left unapplied.
            Pay(nPatientId, nVisit, 50D)
            Assert.Equal(0D, ChargeOwed(nVisit))
            Assert.Equal(40D, ChargeOwed(nOld))
        Finally
            ' Restored in Finally so a failed assertion cannot leave "Current" in effect for the
            ' call below.
            swglobals.gPatientPaymentPostingOrder = "Default"
        End Try
        ' A call with payment and detail id 0 and amount 0 under "Default" posting lays the 20
        ' left over onto the old charge: 40 - 20 = 20.
        swglobals.ApplyPatientPaymentToPatientResponsibility(nPatientId, 1, 0, 0, Today, 0D, False)
        Assert.Equal(20D, ChargeOwed(nOld))
    End Sub

    <Fact>
    Public Sub MoneyPaidBackTakesTheCreditUnlessItIsARefund()
        Dim nPatientId As Integer = NewPatient()
        ' Builds a credit of 50 before any money is paid back.
        Pay(nPatientId, Transaction(nPatientId, Today.AddDays(-10)), 50D)
        Dim nRefund As Integer = Transaction(nPatientId, Today)
        ' The refund transaction carries a -20 charge line with pat_payments -20 and no patient
        ' balance. Paying -20 against it leaves the 50 credit as it was.
        Exec("UPDATE patient_payment SET refund = 'Y' WHERE payment_id = @p0", nRefund)
        Exec("INSERT INTO patient_payment_detail (payment_id, cpt_code_id, units, amt, total_amt, pat_balance, pat_payments) VALUES (@p0, 1, 1, -20, -20, 0, -20)", nRefund)
        Pay(nPatientId, nRefund, -20D)
        Assert.Equal(50D, Balance(nPatientId))
        ' The same -50 on an ordinary transaction is taken from the credit, bringing it to 0.
        Pay(nPatientId, Transaction(nPatientId, Today), -50D)
        Assert.Equal(0D, Balance(nPatientId))
    End Sub

    <Fact>
    Public Sub DeductibleCountsTheYearLessTheEditedAndReversedPayments()
        Dim nPatientId As Integer = NewPatient()
        Dim dtStart As Date = Today.AddMonths(-6)
        ' All four transactions are dated dtStart, and only the fourth is flagged reversed.
        Dim aPayments As Integer() = {Transaction(nPatientId, dtStart), Transaction(nPatientId, dtStart), Transaction(nPatientId, dtStart), Transaction(nPatientId, dtStart)}
        Exec("UPDATE patient_payment SET reversed = 'Y' WHERE payment_id = @p0", aPayments(3))
        Dim aAmounts As Decimal() = {50D, 30D, 20D, 40D}
        ' The deductibles 50, 30, 20 and 40 fall on days 10, -5, 20 and 30 from dtStart.
        Dim aDays As Integer() = {10, -5, 20, 30}
        For i As Integer = 0 To 3
            Exec("INSERT INTO patient_deductibles (deductible_id, patient_id, case_id, payment_id, transaction_date, deductible_amt) VALUES (@p0, @p1, 1, @p2, @p3, @p4)",
                 swglobals.GetKey("patient_deductibles", "deductible_id"), nPatientId, aPayments(i), dtStart.AddDays(aDays(i)), aAmounts(i))
        Next
        ' External amounts are 25 inside the year and 10 exactly one year after dtStart.
        Exec("INSERT INTO patient_external_deductibles (deductible_id, patient_id, case_id, effective_dt, amt) VALUES (@p0, @p1, 1, @p2, 25)", swglobals.GetKey("patient_external_deductibles", "deductible_id"), nPatientId, dtStart.AddDays(100))
        Exec("INSERT INTO patient_external_deductibles (deductible_id, patient_id, case_id, effective_dt, amt) VALUES (@p0, @p1, 1, @p2, 10)", swglobals.GetKey("patient_external_deductibles", "deductible_id"), nPatientId, dtStart.AddYears(1))
        ' The window counts 50 + 20 + 25 = 95. The 30 falls before the start, the 40 is on the
        ' reversed payment, and the 10 on the end date does not count. Passing aPayments(2) also
        ' drops its 20 for 75, while 0 leaves out no payment here.
        Assert.Equal(75D, swglobals.CalculateDeductible(nPatientId, 1, dtStart, dtStart.AddYears(1), aPayments(2)))
        Assert.Equal(95D, swglobals.CalculateDeductible(nPatientId, 1, dtStart, dtStart.AddYears(1), 0))
    End Sub

End Class
