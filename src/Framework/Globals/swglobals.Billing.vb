Imports System.Data.SqlClient
Imports melralin.solutions.swdbhelper

Namespace Global.melralin.solutions.globals

    ' Patient bookkeeping on patient_payment_detail: a charge line (cpt_code_id <> 0) still owes
    ' pat_balance + ins_balance; a payment line (cpt_code_id = 0) keeps what it has not paid off yet
    ' in unused_payment_amt. Every amount moved from a payment line onto another line is logged in
    ' insurance_payment_distribution as a 'PatientPayment' row (orig_* = the payment line), which is
    ' what a reversal undoes. These routines work on gDBConnection3 and read each result whole,
    ' because their callers may hold readers open on the other connections.
    Partial Public Module swglobals

        Private Const PAYMENTS As String = " FROM patient_payment a, patient_payment_detail b WHERE a.payment_id = b.payment_id AND a.reversed IS NULL AND a.patient_id = @patient_id "
        Private Const CASE_CHARGES As String = "a.patient_id = @patient_id AND (a.case_id = @case_id OR a.case_id = 0 OR a.case_id IS NULL)"

#Region "Balances"
        ''' <summary>
        ''' The patient's account: unused payments less everything still owed on charges, so a credit
        ''' is positive and a debt negative. sPastDueDate is the date of the oldest charge the patient
        ''' still owes on (today when none).
        ''' </summary>
        Public Sub CalculateCurrentBalance(ByVal nPatientId As Integer, ByRef decBalance As Decimal, Optional ByRef sPastDueDate As String = Nothing)
            Dim aRow As Object() = ReadRows(gDBConnection3, "SELECT SUM(CASE WHEN b.cpt_code_id = 0 THEN ISNULL(b.unused_payment_amt, 0) ELSE -ISNULL(b.pat_balance, 0) - ISNULL(b.ins_balance, 0) END), " &
                                            "MIN(CASE WHEN b.cpt_code_id <> 0 AND b.pat_balance > 0 THEN a.payment_dt END)" & PAYMENTS, Prm("@patient_id", nPatientId))(0)
            decBalance = decNullToZero(aRow(0))
            sPastDueDate = If(IsDBNull(aRow(1)), Today, CDate(aRow(1))).ToShortDateString
        End Sub

        ''' <summary>What the patient owes on charges less his unused payments (a credit is negative).</summary>
        Public Sub CalculatePatientBalance(ByVal nPatientId As Integer, ByRef decBalance As Decimal)
            decBalance = decNullToZero(ReadValue(gDBConnection3, "SELECT SUM(CASE WHEN b.cpt_code_id = 0 THEN -ISNULL(b.unused_payment_amt, 0) ELSE ISNULL(b.pat_balance, 0) END)" & PAYMENTS,
                                                 Prm("@patient_id", nPatientId)))
        End Sub

        ''' <summary>Takes out of the balance what the insurance still owes on the charges.</summary>
        Public Sub AdjustBalanceWithInsurance(ByVal nPatientId As Integer, ByRef decBalance As Decimal)
            decBalance += decNullToZero(ReadValue(gDBConnection3, "SELECT SUM(ISNULL(b.ins_balance, 0))" & PAYMENTS & "AND b.cpt_code_id <> 0", Prm("@patient_id", nPatientId)))
        End Sub

        ''' <summary>
        ''' Unpaid membership bills of the patient's active memberships (one membership when
        ''' nPatientMembershipId > 0). The newest bill counts only once its due date, the
        ''' membership's next_payment_dt, has come.
        ''' </summary>
        Public Function GetMembershipBillDue(ByVal nPatientId As Integer, ByVal nPatientMembershipId As Integer) As Decimal
            Dim decDue As Decimal
            Dim nLastMembership As Integer = 0
            For Each aRow As Object() In ReadRows(gDBConnection3, "SELECT a.patient_membership_id, ISNULL(b.amt_due, 0) - ISNULL(b.amt_paid, 0), a.next_payment_dt " &
                    "FROM patient_membership a, patient_membership_bill b WHERE a.patient_membership_id = b.patient_membership_id AND a.patient_id = @patient_id " &
                    "AND a.status = 'Active' AND b.status = 'Not Paid' AND (@patient_membership_id = 0 OR a.patient_membership_id = @patient_membership_id) " &
                    "ORDER BY a.patient_membership_id, b.patient_membership_bill_id DESC", Prm("@patient_id", nPatientId), Prm("@patient_membership_id", nPatientMembershipId))
                Dim bNewest As Boolean = CInt(aRow(0)) <> nLastMembership
                nLastMembership = CInt(aRow(0))
                If Not bNewest OrElse dtNullToEmpty(aRow(2)) <= Today Then decDue += decNullToZero(aRow(1))
            Next
            Return decDue
        End Function

        ''' <summary>
        ''' Deductible met on the case from dtFrom up to (not including) dtTo: deductibles taken on
        ''' payments, but not on nExcludePaymentId (the payment being edited), plus the deductibles
        ''' met elsewhere (patient_external_deductibles). A case with no deductible start date gives
        ''' a window in year 1, which holds nothing and is no SQL date.
        ''' </summary>
        Public Function CalculateDeductible(ByVal nPatientId As Integer, ByVal nCaseId As Integer, ByVal dtFrom As Date, ByVal dtTo As Date, ByVal nExcludePaymentId As Integer) As Decimal
            If dtFrom = Nothing Then Return 0
            Dim decUsed As Decimal = decNullToZero(ReadValue(gDBConnection3, "SELECT SUM(deductible_amt) FROM patient_deductibles a WHERE patient_id = @patient_id AND case_id = @case_id " &
                "AND transaction_date >= @from_dt AND transaction_date < @to_dt AND (payment_id IS NULL OR payment_id <> @payment_id) " &
                "AND NOT EXISTS (SELECT * FROM patient_payment b WHERE b.payment_id = a.payment_id AND b.reversed = 'Y')",
                Prm("@patient_id", nPatientId), Prm("@case_id", nCaseId), Prm("@from_dt", dtFrom), Prm("@to_dt", dtTo), Prm("@payment_id", nExcludePaymentId)))
            Return decUsed + decNullToZero(ReadValue(gDBConnection3, "SELECT SUM(amt) FROM patient_external_deductibles WHERE patient_id = @patient_id AND case_id = @case_id " &
                "AND effective_dt >= @from_dt AND effective_dt < @to_dt", Prm("@patient_id", nPatientId), Prm("@case_id", nCaseId), Prm("@from_dt", dtFrom), Prm("@to_dt", dtTo)))
        End Function
#End Region

#Region "Applying payments"
        ''' <summary>
        ''' Puts a payment line (nPaymentId, nDetailId) to work on what the patient owes: first on the
        ''' charges of its own transaction, then (unless the posting order is "Current") on the oldest
        ''' open charges of the case; what is left stays on the line as credit. A Prepaid Credit line
        ''' spends the credit of earlier payments on its transaction's charges. A negative line (money
        ''' paid back) takes the patient's credit back; in a refund transaction it is settled by the
        ''' returned charges. With nPaymentId 0 the unused payments of the case pay its open charges.
        ''' </summary>
        Public Sub ApplyPatientPaymentToPatientResponsibility(ByVal nPatientId As Integer, ByVal nCaseId As Integer, ByVal nPaymentId As Integer, ByVal nDetailId As Integer, ByVal dtPayment As Date, ByVal decAmount As Decimal, ByVal bPrepaidCredit As Boolean)
            Dim decLeft As Decimal
            If nPaymentId = 0 Then
                If gPatientPaymentPostingOrder <> "Current" Then ApplyUnusedPatientPaymentToPatientResponsibility(nPatientId, nCaseId, True, bPrepaidCredit, 0)
                Exit Sub
            End If
            If bPrepaidCredit Then
                decLeft = decAmount
                For Each aRow As Object() In UnusedPayments(nPatientId, "AND b.payment_id <> @payment_id", Prm("@payment_id", nPaymentId))
                    If decLeft <= 0 Then Exit For
                    Dim decUsed As Decimal = PayCharges(CInt(aRow(0)), CInt(aRow(1)), Math.Min(decLeft, decNullToZero(aRow(2))), dtPayment, True, "b.payment_id = @own", Prm("@own", nPaymentId))
                    SetUnused(CInt(aRow(0)), CInt(aRow(1)), decNullToZero(aRow(2)) - decUsed)
                    decLeft -= decUsed
                Next
                decLeft = 0
            ElseIf decAmount < 0 Then
                decLeft = -decAmount
                If sNullToEmpty(ReadValue(gDBConnection3, "SELECT refund FROM patient_payment WHERE payment_id = @payment_id", Prm("@payment_id", nPaymentId))) = "Y" Then decLeft = 0
                For Each aRow As Object() In UnusedPayments(nPatientId, "AND b.payment_id <> @payment_id", Prm("@payment_id", nPaymentId))
                    If decLeft <= 0 Then Exit For
                    Dim decUsed As Decimal = Math.Min(decLeft, decNullToZero(aRow(2)))
                    SetUnused(CInt(aRow(0)), CInt(aRow(1)), decNullToZero(aRow(2)) - decUsed)
                    LogPatientPayment(CInt(aRow(0)), CInt(aRow(1)), nPaymentId, nDetailId, -decUsed, dtPayment, "")
                    decLeft -= decUsed
                Next
                decLeft = -decLeft
            Else
                decLeft = decAmount - PayCharges(nPaymentId, nDetailId, decAmount, dtPayment, True, "b.payment_id = @own", Prm("@own", nPaymentId))
                If gPatientPaymentPostingOrder <> "Current" Then
                    decLeft -= PayCharges(nPaymentId, nDetailId, decLeft, dtPayment, True, CASE_CHARGES, Prm("@patient_id", nPatientId), Prm("@case_id", nCaseId))
                End If
            End If
            SetUnused(nPaymentId, nDetailId, decLeft)
        End Sub

        ''' <summary>
        ''' Spends the unused payments of the case (and of case 0 with bPrepaidCredit; only those of
        ''' nPaymentId when it is above 0), oldest first, on the open charges of the case.
        ''' </summary>
        Public Sub ApplyUnusedPatientPaymentToPatientResponsibility(ByVal nPatientId As Integer, ByVal nCaseId As Integer, ByVal bIncludeTransactionLogging As Boolean, ByVal bPrepaidCredit As Boolean, ByVal nPaymentId As Integer)
            Dim sWhere As String = "AND (a.case_id = @case_id" & If(bPrepaidCredit, " OR a.case_id = 0 OR a.case_id IS NULL)", ")")
            Dim prms As New List(Of SqlParameter) From {Prm("@case_id", nCaseId)}
            If nPaymentId > 0 Then
                sWhere &= " AND a.payment_id = @payment_id"
                prms.Add(Prm("@payment_id", nPaymentId))
            End If
            For Each aRow As Object() In UnusedPayments(nPatientId, sWhere, prms.ToArray)
                Dim decUsed As Decimal = PayCharges(CInt(aRow(0)), CInt(aRow(1)), decNullToZero(aRow(2)), CDate(aRow(3)), bIncludeTransactionLogging, CASE_CHARGES, Prm("@patient_id", nPatientId), Prm("@case_id", nCaseId))
                If decUsed > 0 Then SetUnused(CInt(aRow(0)), CInt(aRow(1)), decNullToZero(aRow(2)) - decUsed)
            Next
        End Sub

        ''' <summary>
        ''' Undoes what a reversed payment moved: its payments come off the charges they paid, and the
        ''' credit other payments spent on its charges goes back to them. Freed credit is applied again.
        ''' </summary>
        Public Sub ReversePatientPayment(ByVal nPatientId As Integer, ByVal nPaymentId As Integer)
            For Each aRow As Object() In ReadRows(gDBConnection3, "SELECT d.payment_id, d.detail_id, d.trans_amt, b.cpt_code_id FROM insurance_payment_distribution d, patient_payment_detail b " &
                    "WHERE d.payment_id = b.payment_id AND d.detail_id = b.detail_id AND d.trans_code = 'PatientPayment' AND d.orig_payment_id = @payment_id AND d.payment_id <> @payment_id", Prm("@payment_id", nPaymentId))
                If intNullToEmpty(aRow(3)) = 0 Then
                    UpdateDetail("unused_payment_amt = ISNULL(unused_payment_amt, 0) - @amt", aRow(0), aRow(1), aRow(2))
                Else
                    UpdateDetail("pat_balance = ISNULL(pat_balance, 0) + @amt, pat_payments = ISNULL(pat_payments, 0) - @amt", aRow(0), aRow(1), aRow(2))
                End If
            Next
            For Each aRow As Object() In ReadRows(gDBConnection3, "SELECT orig_payment_id, orig_detail_id, trans_amt FROM insurance_payment_distribution " &
                    "WHERE trans_code = 'PatientPayment' AND payment_id = @payment_id AND orig_payment_id <> @payment_id", Prm("@payment_id", nPaymentId))
                UpdateDetail("unused_payment_amt = ISNULL(unused_payment_amt, 0) + @amt", aRow(0), aRow(1), aRow(2))
            Next
            dbHelper.ExecuteNonQuery(gDBConnection3, CommandType.Text, "DELETE FROM insurance_payment_distribution WHERE trans_code = 'PatientPayment' AND (payment_id = @payment_id OR orig_payment_id = @payment_id)",
                                     Prm("@payment_id", nPaymentId))
            Dim nCaseId As Integer = intNullToEmpty(ReadValue(gDBConnection3, "SELECT case_id FROM patient_payment WHERE payment_id = @payment_id", Prm("@payment_id", nPaymentId)))
            ApplyPatientPaymentToPatientResponsibility(nPatientId, nCaseId, 0, 0, Today, 0, False)
        End Sub

        ''' <summary>The claim's patient and insurance balances, summed over its payments' charges.</summary>
        Public Sub UpdateClaimBalances(ByVal nClaimId As Integer)
            Dim aRow As Object() = ReadRows(gDBConnection3, "SELECT SUM(ISNULL(b.pat_balance, 0)), SUM(ISNULL(b.ins_balance, 0)) FROM patient_claims_payments c, patient_payment a, patient_payment_detail b " &
                "WHERE c.claim_id = @claim_id AND a.payment_id = c.payment_id AND b.payment_id = a.payment_id AND a.reversed IS NULL AND b.cpt_code_id <> 0", Prm("@claim_id", nClaimId))(0)
            dbHelper.ExecuteNonQuery(gDBConnection3, CommandType.Text, "UPDATE patient_claims SET pat_balance = @pat_balance, ins_balance = @ins_balance WHERE claim_id = @claim_id",
                                     Prm("@pat_balance", decNullToZero(aRow(0))), Prm("@ins_balance", decNullToZero(aRow(1))), Prm("@claim_id", nClaimId))
        End Sub

        ' Payment lines of the patient with unused money, oldest first: payment_id, detail_id, unused, payment_dt.
        Private Function UnusedPayments(ByVal nPatientId As Integer, ByVal sWhere As String, ByVal ParamArray prms() As SqlParameter) As List(Of Object())
            Return ReadRows(gDBConnection3, "SELECT b.payment_id, b.detail_id, b.unused_payment_amt, a.payment_dt" & PAYMENTS & "AND b.cpt_code_id = 0 AND b.unused_payment_amt > 0 " & sWhere &
                            " ORDER BY a.payment_dt, b.payment_id, b.detail_id", New SqlParameter() {Prm("@patient_id", nPatientId)}.Concat(prms).ToArray)
        End Function

        ' Pays the open charges chosen by sWhere, oldest first, from a payment line; returns the amount used.
        Private Function PayCharges(ByVal nFromPaymentId As Integer, ByVal nFromDetailId As Integer, ByVal decAmount As Decimal, ByVal dtDistrib As Date, ByVal bLog As Boolean, ByVal sWhere As String, ByVal ParamArray prms() As SqlParameter) As Decimal
            Dim decLeft As Decimal = decAmount
            If decLeft <= 0 Then Return 0
            For Each aRow As Object() In ReadRows(gDBConnection3, "SELECT b.payment_id, b.detail_id, b.pat_balance, c.cpt_code FROM patient_payment a INNER JOIN patient_payment_detail b ON a.payment_id = b.payment_id " &
                    "LEFT OUTER JOIN cpt_codes c ON b.cpt_code_id = c.cpt_code_id WHERE a.reversed IS NULL AND b.cpt_code_id <> 0 AND b.pat_balance > 0 AND " & sWhere &
                    " ORDER BY a.payment_dt, b.payment_id, b.detail_id", prms)
                If decLeft <= 0 Then Exit For
                Dim decUsed As Decimal = Math.Min(decLeft, decNullToZero(aRow(2)))
                UpdateDetail("pat_balance = pat_balance - @amt, pat_payments = ISNULL(pat_payments, 0) + @amt", aRow(0), aRow(1), decUsed)
                If bLog Then LogPatientPayment(CInt(aRow(0)), CInt(aRow(1)), nFromPaymentId, nFromDetailId, decUsed, dtDistrib, sNullToEmpty(aRow(3)))
                For Each aClaim As Object() In ReadRows(gDBConnection3, "SELECT claim_id FROM patient_claims_payments WHERE payment_id = @payment_id", Prm("@payment_id", aRow(0)))
                    UpdateClaimBalances(CInt(aClaim(0)))
                Next
                decLeft -= decUsed
            Next
            Return decAmount - decLeft
        End Function

        Private Sub LogPatientPayment(ByVal nPaymentId As Integer, ByVal nDetailId As Integer, ByVal nOrigPaymentId As Integer, ByVal nOrigDetailId As Integer, ByVal decAmount As Decimal, ByVal dtDistrib As Date, ByVal sCptCode As String)
            Dim nId As Integer = intNullToEmpty(ReadValue(gDBConnection3, "SELECT MAX(insurance_payment_distrib_id) FROM insurance_payment_distribution")) + 1
            dbHelper.ExecuteNonQuery(gDBConnection3, CommandType.Text, "INSERT INTO insurance_payment_distribution (insurance_payment_distrib_id, insurance_payment_id, claim_id, payment_id, detail_id, distrib_dt, " &
                "trans_amt, trans_code, create_employee_id, description, create_dt, orig_payment_id, orig_detail_id, cpt_code) VALUES (@id, 0, 0, @payment_id, @detail_id, @distrib_dt, @amt, 'PatientPayment', " &
                "@employee_id, '', dbo.offsetdate(@offset), @orig_payment_id, @orig_detail_id, @cpt_code)",
                Prm("@id", nId), Prm("@payment_id", nPaymentId), Prm("@detail_id", nDetailId), Prm("@distrib_dt", dtDistrib.Date), Prm("@amt", decAmount), Prm("@employee_id", gnEmployeeId),
                Prm("@offset", gTimeOffset), Prm("@orig_payment_id", nOrigPaymentId), Prm("@orig_detail_id", nOrigDetailId), Prm("@cpt_code", sCptCode))
        End Sub

        Private Sub SetUnused(ByVal nPaymentId As Integer, ByVal nDetailId As Integer, ByVal decAmount As Decimal)
            UpdateDetail("unused_payment_amt = @amt", nPaymentId, nDetailId, decAmount)
        End Sub

        Private Sub UpdateDetail(ByVal sSet As String, ByVal oPaymentId As Object, ByVal oDetailId As Object, ByVal oAmount As Object)
            dbHelper.ExecuteNonQuery(gDBConnection3, CommandType.Text, "UPDATE patient_payment_detail SET " & sSet & " WHERE payment_id = @payment_id AND detail_id = @detail_id",
                                     Prm("@amt", decNullToZero(oAmount)), Prm("@payment_id", CInt(oPaymentId)), Prm("@detail_id", CInt(oDetailId)))
        End Sub
#End Region

#Region "Insurance rules"
        Public Sub LoadCopayOverrides(ByVal nInsuranceId As Integer, ByRef aCopays As ArrayList)
            aCopays = LoadOverrides(nInsuranceId, "patient_copay IS NOT NULL")
        End Sub

        Public Sub LoadDontFileOverrides(ByVal nInsuranceId As Integer, ByRef aOverrides As ArrayList)
            aOverrides = LoadOverrides(nInsuranceId, "dont_file_to_insurance = 'Y'")
        End Sub

        Private Function LoadOverrides(ByVal nInsuranceId As Integer, ByVal sWhere As String) As ArrayList
            Dim aList As New ArrayList
            For Each aRow As Object() In ReadRows(gDBConnection3, "SELECT insurance_id, cpt_code_id, patient_copay, dont_file_to_insurance FROM insurance_modifiers WHERE insurance_id = @insurance_id AND " & sWhere,
                                                 Prm("@insurance_id", nInsuranceId))
                Dim e As New InsuranceCopayOverride
                e.InsuranceId = intNullToEmpty(aRow(0))
                e.CptCodeId = intNullToEmpty(aRow(1))
                e.Copay = decNullToZero(aRow(2))
                e.DontFileToInsurance = sNullToEmpty(aRow(3)).Trim
                aList.Add(e)
            Next
            Return aList
        End Function

        ''' <summary>The copay override of the code for the insurance (the last one found), else decDefault.</summary>
        Public Function GetPatientCopay(ByVal nCptCodeId As Integer, ByVal nInsuranceId As Integer, ByVal decDefault As Decimal, ByVal aCopays As ArrayList) As Decimal
            For Each e As InsuranceCopayOverride In aCopays
                If e.InsuranceId = nInsuranceId And e.CptCodeId = nCptCodeId Then decDefault = e.Copay
            Next
            Return decDefault
        End Function

        Public Function GetDontFileToInsurance(ByVal nCptCodeId As Integer, ByVal nInsuranceId As Integer, ByVal aOverrides As ArrayList) As Boolean
            For Each e As InsuranceCopayOverride In aOverrides
                If e.InsuranceId = nInsuranceId And e.CptCodeId = nCptCodeId And e.DontFileToInsurance = "Y" Then Return True
            Next
            Return False
        End Function

        ''' <summary>The insurance's allowed amount per unit of each code (insurance_modifiers.allowed_amt).</summary>
        Public Sub LoadInsuranceAllowedAmounts(ByVal nInsuranceId As Integer, ByRef hAmounts As Hashtable)
            If hAmounts Is Nothing Then hAmounts = New Hashtable
            hAmounts.Clear()
            For Each aRow As Object() In ReadRows(gDBConnection3, "SELECT cpt_code_id, allowed_amt FROM insurance_modifiers WHERE insurance_id = @insurance_id AND allowed_amt IS NOT NULL", Prm("@insurance_id", nInsuranceId))
                hAmounts(intNullToEmpty(aRow(0))) = decNullToZero(aRow(1))
            Next
        End Sub

        ''' <summary>The allowed amount for the units when the insurance has one for the code, else the charge.</summary>
        Public Function StandardChargeOrAllowedAmt(ByVal nCptCodeId As Integer, ByVal decAmount As Decimal, ByVal hAllowed As Hashtable, ByVal nUnits As Integer) As Decimal
            If hAllowed IsNot Nothing AndAlso hAllowed.ContainsKey(nCptCodeId) Then Return CDec(hAllowed(nCptCodeId)) * nUnits
            Return decAmount
        End Function
#End Region

#Region "Memberships"
        ''' <summary>
        ''' Bills the membership's next period: a 'Not Paid' bill (the amount the last bill set for the
        ''' next one, else the plan fee), the period moved on and the visits granted again. Returns
        ''' the new bill's id.
        ''' </summary>
        Public Function GenerateNextMembershipBill(ByVal nPatientId As Integer, ByVal nPatientMembershipId As Integer, ByVal nPatientMembershipBillId As Integer) As Integer
            Dim aRows As List(Of Object()) = ReadRows(gDBConnection3, "SELECT b.plan_fee, b.billed_every_period, b.billed_every_no, ISNULL(b.visits_allowed, 0) + ISNULL(b.bonus_given, 0), " &
                "b.do_not_reset_visits_left, a.next_payment_dt FROM patient_membership a, membership b WHERE a.membership_id = b.membership_id AND a.patient_membership_id = @pm_id AND a.patient_id = @patient_id",
                Prm("@pm_id", nPatientMembershipId), Prm("@patient_id", nPatientId))
            If aRows.Count = 0 Then Return 0
            Dim aRow As Object() = aRows(0)
            Dim decDue As Decimal = decNullToZero(ReadValue(gDBConnection3, "SELECT amt_due_next FROM patient_membership_bill WHERE patient_membership_bill_id = @bill_id", Prm("@bill_id", nPatientMembershipBillId)))
            If decDue <= 0 Then decDue = decNullToZero(aRow(0))
            Dim dtStart As Date = If(IsDBNull(aRow(5)), Today, CDate(aRow(5)))
            Dim nEvery As Integer = Math.Max(1, intNullToEmpty(aRow(2)))
            Dim dtNext As Date
            Select Case Left(sNullToEmpty(aRow(1)).Trim.ToUpper, 1)
                Case "D" : dtNext = dtStart.AddDays(nEvery)
                Case "W" : dtNext = dtStart.AddDays(7 * nEvery)
                Case "Y" : dtNext = dtStart.AddYears(nEvery)
                Case Else : dtNext = dtStart.AddMonths(nEvery)
            End Select
            Dim nBillId As Integer = GetKey("patient_membership_bill", "patient_membership_bill_id")
            dbHelper.ExecuteNonQuery(gDBConnection3, CommandType.Text, "INSERT INTO patient_membership_bill (patient_membership_bill_id, patient_membership_id, amt_due, amt_due_next, amt_paid, status) " &
                "VALUES (@bill_id, @pm_id, @amt_due, @amt_due_next, 0, 'Not Paid')", Prm("@bill_id", nBillId), Prm("@pm_id", nPatientMembershipId), Prm("@amt_due", decDue), Prm("@amt_due_next", decNullToZero(aRow(0))))
            dbHelper.ExecuteNonQuery(gDBConnection3, CommandType.Text, "UPDATE patient_membership SET last_payment_dt = @last_dt, next_payment_dt = @next_dt, visits_left = " &
                If(sNullToEmpty(aRow(4)) = "Y", "ISNULL(visits_left, 0) + ", "") & "@visits WHERE patient_membership_id = @pm_id",
                Prm("@last_dt", dtStart), Prm("@next_dt", dtNext), Prm("@visits", intNullToEmpty(aRow(3))), Prm("@pm_id", nPatientMembershipId))
            Return nBillId
        End Function

        ''' <summary>
        ''' Memberships that stay active while unpaid keep being billed: each period that has come
        ''' round since the last bill gets its bill.
        ''' </summary>
        Public Sub CheckActiveWhenNotPaidMemberships(ByVal nPatientId As Integer)
            For Each aRow As Object() In ReadRows(gDBConnection3, "SELECT a.patient_membership_id FROM patient_membership a, membership b WHERE a.membership_id = b.membership_id AND a.patient_id = @patient_id " &
                    "AND a.status = 'Active' AND b.active_when_not_paid = 'Y' AND a.next_payment_dt <= @today", Prm("@patient_id", nPatientId), Prm("@today", Today))
                Dim nPmId As Integer = CInt(aRow(0))
                Do
                    GenerateNextMembershipBill(nPatientId, nPmId, intNullToEmpty(ReadValue(gDBConnection3, "SELECT MAX(patient_membership_bill_id) FROM patient_membership_bill WHERE patient_membership_id = @pm_id", Prm("@pm_id", nPmId))))
                Loop While dtNullToEmpty(ReadValue(gDBConnection3, "SELECT next_payment_dt FROM patient_membership WHERE patient_membership_id = @pm_id", Prm("@pm_id", nPmId))) <= Today
            Next
        End Sub

        Public Function IsThereAppointment(ByVal dtFrom As Date, ByVal dtTo As Date, ByVal nPatientId As Integer) As Boolean
            Return intNullToEmpty(ReadValue(gDBConnection3, "SELECT COUNT(*) FROM appointments WHERE patient_id = @patient_id AND start_dt >= @from_dt AND start_dt < @to_dt",
                                            Prm("@patient_id", nPatientId), Prm("@from_dt", dtFrom), Prm("@to_dt", dtTo))) > 0
        End Function
#End Region

    End Module

End Namespace
