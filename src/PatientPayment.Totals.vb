' Recalculates the payment form's charge split, totals and balances. CalculateTotals walks the
' billed-codes grid and divides each charge among patient, insurance and fixed amounts. The split
' depends on the insurance pay type, the copay still unused and a deductible total that carries
' from row to row. It stores the result on each row's UserData, then sums the payments grid and
' refreshes the due, outstanding and patient-balance displays. Editing a code or alternate-code
' cell looks the code up in the current fee profile, fills the row and reruns CalculateTotals.
Imports System.Data.SqlClient
Imports C1.Win.C1Schedule
Imports melralin.solutions.swdbhelper
Imports melralin.solutions.swDBHelper.dbHelper
Imports melralin.solutions.globals.swglobals
Imports System.Drawing.Printing

Imports melralin.solutions.swWindowControls.swLabel

Partial Public Class PatientPayment
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave

    ''' <summary>
    ''' Builds every total from zero on each call, so it can be rerun after any edit. The state
    ''' carried in from outside is the grids, _InsurCopay, _DeductibleUsedSoFar and
    ''' _PatientDeductible. Grid columns read by index are 0 code id, 4 quantity, 5 unit cost, 6
    ''' taxable flag and 7 line total. The row at index 0 of each grid is skipped through the
    ''' counter i.
    ''' </summary>
    Private Sub CalculateTotals()
        Dim i As Integer
        Dim decSubTotal As Decimal
        Dim decInsAmtDue As Decimal
        Dim decFixedAmtDue As Decimal
        Dim decTotalNonInsuranceAmtDue As Decimal
        Dim decFeesWithNoCharges As Decimal
        Dim decUnitCost As Decimal
        Dim decTotalTax As Decimal
        Dim row As C1.Win.C1FlexGrid.Row
        Dim decTaxesToAdd As Decimal
        Dim decPaymentTotal As Decimal
        Dim decTotalPayments As Decimal
        Dim chargeInfo As ChargeInfo
        chargeInfo = Nothing
        Dim decPatientBalance As Decimal
        decPatientBalance = 0
        Dim decAllowedOrStandardCharge As Decimal
        Dim decAllowedAmt As Decimal
        Dim decFeesCopayed As Decimal
        Dim intQty As Integer
        Dim decClaimAmount As Decimal

        ' Remaining copay, drawn down as rows absorb it, so rows earlier in grid order use up the
        ' copay first.
        Dim decInitialOutOfPocketPatientCopay As Decimal = _InsurCopay
        ' _DeductibleMet is tested at the top of each pass, before that row adds to the running
        ' total. The last row's contribution is therefore never reflected in it.
        _DeductibleMet = False
        ' The running deductible total starts from what is already used and grows by patient
        ' balances below, so it accumulates across rows.
        Dim decRunningDeductibleTotal As Decimal = _DeductibleUsedSoFar

        For Each row In fgBilledCodes.Rows
            If decRunningDeductibleTotal >= _PatientDeductible Then
                _DeductibleMet = True
            End If
            ' Skips row index 0, and rows with no code id unless this is a membership payment.
            If i > 0 Then
                If row(0) > 0 Or CBool(MembershipPayment) Then
                    chargeInfo = row.UserData


                    ' Patient pays the whole line plus tax. Example: unit 40, quantity 2, _TaxRate
                    ' 0.08 and taxable gives 80 + 6.40 = 86.40 in column 7. The rate is applied as
                    ' a fraction.
                    If Not gInsuranceBillingEnabled Or _InsurPayType = "Cash" Or _InsurPayType = "" Or MembershipPayment Then
                        'treat this more as a normal copay... the patient pays everything...they just go thru insurance.
                        decUnitCost = row(5)
                        intQty = row(4)
                        decTotalNonInsuranceAmtDue = decTotalNonInsuranceAmtDue + (decUnitCost * intQty)
                        decPatientBalance = (decUnitCost * intQty)

                        If row(6) = "Y" Then
                            'tax it
                            decTotalTax = decTotalTax + Math.Round((decUnitCost * intQty) * _TaxRate, 2)
                            decPatientBalance = decPatientBalance + Math.Round((decUnitCost * intQty) * _TaxRate, 2)
                        End If
                        row(7) = decPatientBalance
                        chargeInfo.PatBalance = decPatientBalance
                        chargeInfo.PatDueAmt = decPatientBalance
                        row.UserData = chargeInfo
                    Else 'not cash
                        ' Same line total and tax as the cash path. decPatientBalance, including
                        ' tax, is the base that the insurance splits below divide.
                        decUnitCost = row(5)
                        intQty = row(4)
                        decPatientBalance = (decUnitCost * intQty)

                        If row(6) = "Y" Then
                            'tax it
                            decTotalTax = decTotalTax + Math.Round((decUnitCost * intQty) * _TaxRate, 2)
                            decPatientBalance = decPatientBalance + Math.Round((decUnitCost * intQty) * _TaxRate, 2)
                        End If

                        row(7) = decPatientBalance

                        ' Only rows flagged for insurance, and not excluded by
                        ' GetDontFileToInsurance for that code, are split. Otherwise the patient
                        ' owes the whole line.
                        If chargeInfo.FileToInsurance = "Y" And Not GetDontFileToInsurance(row(0)) Then
                            ' Per-row values are reset here so amounts from the previous row do
                            ' not leak into this one.
                            decFeesCopayed = 0
                            decAllowedAmt = 0
                            decFeesWithNoCharges = 0


                            ' The row's copay is the StandardChargeOrAllowedAmt result, unless the
                            ' code carries a non-negative PatientCopay, which is then multiplied
                            ' by quantity. Example: remaining copay 25 and row copay 30 gives
                            ' patient 25, insurance balance minus 25, and remaining 0. A row copay
                            ' of 10 instead gives patient 10, and 15 carries to the next row.
                            If _InsurPayType = "Copay" Then
                                decFeesCopayed = StandardChargeOrAllowedAmt(row(0), decPatientBalance, AllowedAmounts, intQty)
                                If chargeInfo.PatientCopay >= 0 Then decFeesCopayed = chargeInfo.PatientCopay * intQty
                                ' Once the remaining copay reaches 0, this test passes for every
                                ' later row, so those rows put nothing on the patient and the
                                ' whole balance on insurance.
                                If decFeesCopayed >= decInitialOutOfPocketPatientCopay Then
                                    'copay remaining falls completely on this row
                                    chargeInfo.InsBalance = decPatientBalance - decInitialOutOfPocketPatientCopay
                                    chargeInfo.PatBalance = decInitialOutOfPocketPatientCopay
                                    chargeInfo.InsDueAmt = chargeInfo.InsBalance
                                    chargeInfo.PatDueAmt = chargeInfo.PatBalance
                                    chargeInfo.PatDeductible = 0
                                    decInitialOutOfPocketPatientCopay = 0
                                Else
                                    'copay applied to this row and possibly subsequent rows
                                    chargeInfo.PatBalance = decFeesCopayed
                                    chargeInfo.InsBalance = decPatientBalance - decFeesCopayed
                                    decInitialOutOfPocketPatientCopay = decInitialOutOfPocketPatientCopay - decFeesCopayed
                                    chargeInfo.InsDueAmt = chargeInfo.InsBalance
                                    chargeInfo.PatDueAmt = chargeInfo.PatBalance
                                    chargeInfo.PatDeductible = 0
                                End If
                                chargeInfo.InsPercent = 0
                                chargeInfo.PatPercent = 0
                            ElseIf _InsurPayType = "Copay When Over" Then
                                decFeesCopayed = StandardChargeOrAllowedAmt(row(0), decPatientBalance, AllowedAmounts, intQty)
                                ' Compares this row's amount plus everything the patient already
                                ' owes from earlier rows against the full _InsurCopay, not the
                                ' remaining copay. Example: copay 50, prior patient total 30 and
                                ' row amount 40 gives 70 ≥ 50, so the patient pays 20. With a
                                ' prior total of 60 the patient pays 0.
                                If decFeesCopayed + decTotalNonInsuranceAmtDue >= _InsurCopay Then

                                    If decTotalNonInsuranceAmtDue >= _InsurCopay Then
                                        chargeInfo.PatBalance = 0
                                    Else
                                        chargeInfo.PatBalance = _InsurCopay - decTotalNonInsuranceAmtDue
                                    End If
                                    chargeInfo.InsBalance = decPatientBalance - chargeInfo.PatBalance
                                    chargeInfo.InsDueAmt = chargeInfo.InsBalance
                                    chargeInfo.PatDueAmt = chargeInfo.PatBalance
                                    chargeInfo.PatDeductible = 0
                                    decInitialOutOfPocketPatientCopay = 0
                                Else
                                    'copay applied to this row and possibly subsequent rows
                                    chargeInfo.PatBalance = decFeesCopayed
                                    chargeInfo.InsBalance = decPatientBalance - chargeInfo.PatBalance
                                    chargeInfo.InsDueAmt = chargeInfo.InsBalance
                                    chargeInfo.PatDueAmt = chargeInfo.PatBalance
                                    chargeInfo.PatDeductible = 0
                                End If
                                chargeInfo.InsPercent = 0
                                chargeInfo.PatPercent = 0
                            ElseIf _InsurPayType = "Payer %" Then

                                ' A code with a positive copay charges that flat amount. Otherwise
                                ' the patient pays their percent of the allowed amount. Example:
                                ' coverage 80 and allowed 100 gives 20.00 to the patient and the
                                ' rest of the balance to insurance.
                                If chargeInfo.PatientCopay > 0 Then
                                    chargeInfo.InsPercent = _InsurCoveragePercent
                                    chargeInfo.PatPercent = 100 - _InsurCoveragePercent
                                    chargeInfo.PatBalance = chargeInfo.PatientCopay
                                    chargeInfo.InsBalance = decPatientBalance - chargeInfo.PatBalance
                                    chargeInfo.InsDueAmt = chargeInfo.InsBalance
                                    chargeInfo.PatDueAmt = chargeInfo.PatBalance
                                    chargeInfo.PatDeductible = 0

                                Else
                                    chargeInfo.InsPercent = _InsurCoveragePercent
                                    chargeInfo.PatPercent = 100 - _InsurCoveragePercent
                                    chargeInfo.PatBalance = Math.Round(StandardChargeOrAllowedAmt(row(0), decPatientBalance, AllowedAmounts, intQty) * (chargeInfo.PatPercent * 0.01), 2)
                                    chargeInfo.InsBalance = decPatientBalance - chargeInfo.PatBalance
                                    chargeInfo.InsDueAmt = chargeInfo.InsBalance
                                    chargeInfo.PatDueAmt = chargeInfo.PatBalance
                                    chargeInfo.PatDeductible = 0
                                End If

                            ElseIf _InsurPayType = "Copay + Payer %" Then
                                ' The balance is cut to the allowed amount, and the cut is kept in
                                ' decFeesWithNoCharges so it is added back to insurance below.
                                ' Example: balance 150, allowed 120, copay 20, coverage 80. That
                                ' gives fees 30, then insurance 100 and patient 20, then patient
                                ' 20 + 20 = 40, and insurance 120 + 30 − 40 = 110.
                                decAllowedAmt = StandardChargeOrAllowedAmt(row(0), decPatientBalance, AllowedAmounts, intQty)
                                If Not decAllowedAmt = decPatientBalance Then
                                    decFeesWithNoCharges = decPatientBalance - decAllowedAmt
                                    decPatientBalance = decAllowedAmt
                                End If
                                If decPatientBalance >= decInitialOutOfPocketPatientCopay Then
                                    chargeInfo.InsBalance = decPatientBalance - decInitialOutOfPocketPatientCopay
                                    chargeInfo.PatBalance = decInitialOutOfPocketPatientCopay
                                    decFeesCopayed = decInitialOutOfPocketPatientCopay
                                    decInitialOutOfPocketPatientCopay = 0
                                    If _PatientDeductible > 0 Then
                                        If decRunningDeductibleTotal >= _PatientDeductible Then
                                            decInitialOutOfPocketPatientCopay = 0
                                        End If
                                    Else
                                        decInitialOutOfPocketPatientCopay = 0
                                    End If


                                Else
                                    chargeInfo.InsBalance = 0
                                    chargeInfo.PatBalance = decPatientBalance
                                    decFeesCopayed = decPatientBalance
                                    decInitialOutOfPocketPatientCopay = decInitialOutOfPocketPatientCopay - decPatientBalance
                                End If
                                decAllowedOrStandardCharge = chargeInfo.InsBalance
                                chargeInfo.InsPercent = _InsurCoveragePercent
                                chargeInfo.PatPercent = 100 - _InsurCoveragePercent
                                ' The patient's percent applies only to what is left after the
                                ' copay. Insurance then takes the allowed amount plus the cut
                                ' fees, less the patient share.
                                If chargeInfo.InsBalance > 0 Then
                                    chargeInfo.PatBalance = chargeInfo.PatBalance + Math.Round(chargeInfo.InsBalance * (chargeInfo.PatPercent * 0.01), 2)
                                    chargeInfo.InsBalance = decPatientBalance + decFeesWithNoCharges - chargeInfo.PatBalance
                                Else
                                    chargeInfo.InsBalance = decPatientBalance + decFeesWithNoCharges - chargeInfo.PatBalance
                                End If
                                chargeInfo.PatDeductible = 0
                                chargeInfo.InsDueAmt = chargeInfo.InsBalance
                                chargeInfo.PatDueAmt = chargeInfo.PatBalance
                            ElseIf _InsurPayType = "Payer Fixed Amount" Then
                                If decPatientBalance >= decInitialOutOfPocketPatientCopay Then
                                    chargeInfo.FixedBalance = decInitialOutOfPocketPatientCopay
                                    chargeInfo.PatBalance = decPatientBalance - decInitialOutOfPocketPatientCopay
                                    chargeInfo.FixedDueAmt = chargeInfo.FixedBalance
                                    chargeInfo.PatDueAmt = chargeInfo.PatBalance
                                    chargeInfo.PatDeductible = 0
                                    decInitialOutOfPocketPatientCopay = 0
                                    chargeInfo.InsBalance = chargeInfo.FixedBalance
                                    chargeInfo.InsDueAmt = chargeInfo.FixedDueAmt
                                Else
                                    chargeInfo.FixedBalance = decPatientBalance
                                    chargeInfo.PatBalance = 0
                                    decInitialOutOfPocketPatientCopay = decInitialOutOfPocketPatientCopay - decPatientBalance
                                    chargeInfo.FixedDueAmt = chargeInfo.FixedBalance
                                    chargeInfo.PatDueAmt = chargeInfo.PatBalance
                                    chargeInfo.PatDeductible = 0
                                    chargeInfo.InsBalance = chargeInfo.FixedBalance
                                    chargeInfo.InsDueAmt = chargeInfo.FixedDueAmt
                                End If
                                chargeInfo.InsPercent = 0
                                chargeInfo.PatPercent = 0
                            End If

                            ' Taken on decPatientBalance after the pay-type step. For "Copay +
                            ' Payer %" that value may already be reduced to the allowed amount.
                            decAllowedAmt = StandardChargeOrAllowedAmt(row(0), decPatientBalance, AllowedAmounts, intQty)

                            ' With a zero allowed amount and this setting on, the patient owes the
                            ' whole line and insurance owes nothing, overriding the split above.
                            If decAllowedAmt = 0 And gZeroAllowedPatientResp Then
                                chargeInfo.InsBalance = 0
                                chargeInfo.PatBalance = decPatientBalance
                                chargeInfo.InsDueAmt = chargeInfo.InsBalance
                                chargeInfo.PatDueAmt = chargeInfo.PatBalance
                            End If
                            ' Three cases follow. If the deductible is already met, the split is
                            ' unchanged. If this row crosses it, the split is partial. Otherwise
                            ' the row lies wholly under the deductible and the patient pays it. A
                            ' row that lands exactly on the deductible takes the last path.
                            If _PatientDeductible > 0 Then
                                If decRunningDeductibleTotal >= _PatientDeductible Then
                                    'do nothing
                                ElseIf (decRunningDeductibleTotal + StandardChargeOrAllowedAmt(row(0), decPatientBalance, AllowedAmounts, intQty)) > _PatientDeductible Then
                                    If _InsurPayType = "Copay" Then
                                    ElseIf _InsurPayType = "Payer %" Then
                                        ' Example: deductible 500, running 450, allowed and
                                        ' balance 100, coverage 80, prior split patient 20 and
                                        ' insurance 80. PatDeductible is 50 and insurance becomes
                                        ' 80 + (20 − 50) = 50. The patient owes 50 + (50 − 40) =
                                        ' 60, and insurance 100 − 60 = 40.
                                        chargeInfo.PatDeductible = _PatientDeductible - decRunningDeductibleTotal
                                        chargeInfo.InsBalance = chargeInfo.InsBalance + chargeInfo.FixedBalance + (chargeInfo.PatBalance - chargeInfo.PatDeductible)
                                        chargeInfo.PatBalance = chargeInfo.PatDeductible
                                        chargeInfo.PatBalance = chargeInfo.PatBalance + (chargeInfo.InsBalance - Math.Round(chargeInfo.InsBalance * (_InsurCoveragePercent * 0.01), 2))
                                        chargeInfo.InsBalance = decPatientBalance - chargeInfo.PatBalance
                                    ElseIf _InsurPayType = "Copay + Payer %" Then
                                        ' When the copay already taken carries the running total
                                        ' past the deductible, the copay split stands. Otherwise
                                        ' the same deductible-then-percent split as "Payer %" is
                                        ' used.
                                        If (decFeesCopayed + decRunningDeductibleTotal) > _PatientDeductible Then
                                            decInitialOutOfPocketPatientCopay = 0
                                        Else
                                            chargeInfo.PatDeductible = _PatientDeductible - decRunningDeductibleTotal
                                            chargeInfo.InsBalance = chargeInfo.InsBalance + chargeInfo.FixedBalance + (chargeInfo.PatBalance - chargeInfo.PatDeductible)
                                            chargeInfo.PatBalance = chargeInfo.PatDeductible
                                            chargeInfo.PatBalance = chargeInfo.PatBalance + (chargeInfo.InsBalance - Math.Round(chargeInfo.InsBalance * (_InsurCoveragePercent * 0.01), 2))
                                            chargeInfo.InsBalance = decPatientBalance - chargeInfo.PatBalance
                                        End If
                                    ElseIf _InsurPayType = "Payer Fixed Amount" Then

                                    End If
                                    ' Adds the patient balance for every pay type, so the check at
                                    ' the top of the next pass can mark the deductible met. This
                                    ' includes types whose split was left unchanged.
                                    decRunningDeductibleTotal = decRunningDeductibleTotal + chargeInfo.PatBalance
                                    chargeInfo.InsDueAmt = chargeInfo.InsBalance
                                    chargeInfo.PatDueAmt = chargeInfo.PatBalance
                                Else
                                    ' When _CopayIsMaxAmt is empty, both branches leave the
                                    ' patient balance equal to the allowed amount. When it is set,
                                    ' the earlier patient split is kept.
                                    If _CopayIsMaxAmt = "" Then
                                        If Not (StandardChargeOrAllowedAmt(row(0), decPatientBalance, AllowedAmounts, intQty) = (chargeInfo.PatBalance + chargeInfo.InsBalance + chargeInfo.FixedBalance)) Then
                                            chargeInfo.PatBalance = StandardChargeOrAllowedAmt(row(0), decPatientBalance, AllowedAmounts, intQty)
                                        Else
                                            chargeInfo.PatBalance = chargeInfo.PatBalance + chargeInfo.InsBalance + chargeInfo.FixedBalance
                                        End If
                                    End If

                                    chargeInfo.PatDueAmt = chargeInfo.PatBalance

                                    chargeInfo.InsBalance = decPatientBalance + decFeesWithNoCharges - chargeInfo.PatBalance

                                    chargeInfo.InsDueAmt = Decimal.Zero
                                    chargeInfo.FixedBalance = Decimal.Zero
                                    chargeInfo.PatDeductible = chargeInfo.PatBalance
                                    decRunningDeductibleTotal = decRunningDeductibleTotal + chargeInfo.PatBalance
                                End If
                            End If

                            ' The patient total feeds the "Copay When Over" check for later rows.
                            ' Insurance totals use InsBalance, not InsDueAmt.
                            decTotalNonInsuranceAmtDue = decTotalNonInsuranceAmtDue + chargeInfo.PatBalance
                            decInsAmtDue = decInsAmtDue + chargeInfo.InsBalance
                            decFixedAmtDue = decFixedAmtDue + chargeInfo.FixedBalance
                            row.UserData = chargeInfo
                        Else
                            ' Adds the untaxed line amount. Tax reaches the amount due separately
                            ' through decTotalTax.
                            decTotalNonInsuranceAmtDue = decTotalNonInsuranceAmtDue + (decUnitCost * intQty)
                            chargeInfo.PatBalance = decPatientBalance
                            chargeInfo.PatDueAmt = decPatientBalance

                            row.UserData = chargeInfo
                        End If
                    End If
                End If
            End If

            i = i + 1
        Next

        ' Runs after the loop, so the copay state has been applied to every row before
        ' AddCopayToPaymentsIfNeeded is called.
        If _InsurPayType = "Copay" Or _InsurPayType = "Copay + Payer %" Then
            AddCopayToPaymentsIfNeeded()
        End If

        ' Stored on the form for use outside this method.
        _TotalInsuranceAmtDue = decInsAmtDue
        _TotalNonInsuranceAmtDue = decTotalNonInsuranceAmtDue

        ' Subtotal is the patient and insurance portions, with tax shown separately.
        txtSubTotal.Value = decTotalNonInsuranceAmtDue + decInsAmtDue
        txtTaxes.Value = decTotalTax
        ' The prior patient balance is added only when the setting is on, the balance is positive
        ' and RefundRowExists returns false.
        If gIncludePastDueInTotalDue And PatientBal > 0 And Not RefundRowExists() Then
            txtTotalDue.Value = (decTotalNonInsuranceAmtDue + decTotalTax) + PatientBal
        Else
            txtTotalDue.Value = (decTotalNonInsuranceAmtDue + decTotalTax)
        End If



        ' add up payments
        i = 0
        ' All nonzero payments count toward the payments total. Rows described as "Prepaid Credit"
        ' are left out of decPaymentTotal, which feeds the patient balance.
        For Each row In fgPayments.Rows
            If i > 0 Then
                If row(1) <> 0 Then
                    decTotalPayments = decTotalPayments + row(1)
                    If row("colDescription") <> "Prepaid Credit" Then
                        decPaymentTotal = decPaymentTotal + row(1)
                    End If
                End If
                If row("colDescription") = PlanDiscount Then
                    ' The discount row is set to the amount due above plan_fee. When the amount
                    ' due is below the fee, the discount is the amount due. Example: a due of
                    ' 120 with a fee of 100 gives 20, and a due of 80 gives 80.
                    If txtTotalDue.Value >= plan_fee Then
                        row("colAmount") = txtTotalDue.Value - plan_fee
                    Else
                        row("colAmount") = txtTotalDue.Value
                    End If
                End If
            End If
            i = i + 1
        Next
        txtPayment1.Value = decTotalPayments
        ' Outstanding uses every payment, prepaid credit included. Its sign picks the colour and
        ' label: positive is owed, negative is overpaid.
        txtOutstanding.Value = txtTotalDue.Value - txtPayment1.Value

        If txtOutstanding.Value > 0 Then
            txtOutstanding.ForeColor = Color.Red
            lblOutstanding.Text = "Outstanding:"
        ElseIf txtOutstanding.Value < 0 Then
            txtOutstanding.ForeColor = Color.DarkGreen
            lblOutstanding.Text = "Over Pay:"
        Else
            txtOutstanding.ForeColor = Color.Black
            lblOutstanding.Text = "Balance:"
        End If

        ' When the prior balance is already inside the amount due it is not added again. Example
        ' of the other path: PatientBal 40, due 100 and non-prepaid payments 60 gives 80.
        If gIncludePastDueInTotalDue And PatientBal > 0 And Not RefundRowExists() Then
            decPatientBalance = txtTotalDue.Value - decPaymentTotal
        Else
            decPatientBalance = PatientBal + txtTotalDue.Value - decPaymentTotal
        End If
        lblPatientBalance.Text = "Patient Bal: " + decPatientBalance.ToString("c")

        ' Called after both sums, so the rows these add take no part in this pass's totals.
        AddBlankRowToCharges()
        AddBlankRowToPayments()
    End Sub


    Private Sub cmbCategories_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCategories.SelectedIndexChanged
        ' Rebuilds the fee list for the newly chosen category.
        LoadFees()
    End Sub

    ''' <summary>
    ''' Only edits to the code or alternate-code column trigger a lookup. Both queries join codes to
    ''' the form's fee profile, keep Active codes and differ only in the column matched. Totals are
    ''' recomputed after any edit, quantity included.
    ''' </summary>
    Private Sub fgBilledCodes_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgBilledCodes.AfterEdit
        Dim chargeInfo As ChargeInfo
        Dim drCode As SqlDataReader
        Dim strSQL As String = ""

        If fgBilledCodes.Cols(e.Col).Name = "colCode" Then
            strSQL = "select a.cpt_code_id, cpt_code, alternate_code, description, fee_amt, a.taxable, a.type, a.group_charge,a.file_to_insurance,b.patient_copay "
            strSQL += " from cpt_codes a, fee_profiles_cpt_amt b "
            strSQL = strSQL + " where a.status = 'Active' and a.cpt_code_id = b.cpt_code_id and b.fee_profile_id = " + _FeeProfileId.ToString()
            ' Single quotes in the typed value are doubled so it stays inside the SQL string
            ' literal.
            strSQL = strSQL + " and cpt_code = '" + fgBilledCodes(e.Row, e.Col).ToString().Replace("'", "''") + "'"
        End If
        If fgBilledCodes.Cols(e.Col).Name = "colAltCode" Then
            strSQL = "select a.cpt_code_id, cpt_code, alternate_code, description, fee_amt, a.taxable, a.type, a.group_charge,a.file_to_insurance,b.patient_copay  "
            strSQL += " from cpt_codes a, fee_profiles_cpt_amt b "
            strSQL = strSQL + " where a.status = 'Active' and a.cpt_code_id = b.cpt_code_id and b.fee_profile_id = " + _FeeProfileId.ToString()
            strSQL = strSQL + " and alternate_code = '" + fgBilledCodes(e.Row, e.Col).ToString().Replace("'", "''") + "'"
        End If

        If strSQL <> "" Then
            drCode = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, strSQL)
            ' Uses only the first match. If nothing matches, the row keeps its values and the
            ' totals are still recomputed.
            If drCode.Read() Then
                ' Starts ChargeInfo from Nothing, so splits left from an earlier code on this row
                ' are dropped.
                chargeInfo = Nothing
                chargeInfo.ChargeType = sNullToEmpty(drCode("type"))
                chargeInfo.FileToInsurance = sNullToEmpty(drCode("file_to_insurance"))
                chargeInfo.GroupCharge = sNullToEmpty(drCode("group_charge"))
                chargeInfo.PatientCopay = GetPatientCopay(intNullToEmpty(drCode("cpt_code_id")), decNullToNegativeOne(drCode("patient_copay")))
                fgBilledCodes.Rows(e.Row).UserData = chargeInfo
                fgBilledCodes(e.Row, 0) = intNullToEmpty(drCode("cpt_code_id"))
                fgBilledCodes(e.Row, 1) = sNullToEmpty(drCode("cpt_code"))
                fgBilledCodes(e.Row, 2) = sNullToEmpty(drCode("alternate_code"))
                fgBilledCodes(e.Row, 3) = sNullToEmpty(drCode("description"))
                ' Quantity resets to 1 and unit cost is the fee profile amount for each newly
                ' chosen code.
                fgBilledCodes(e.Row, 4) = 1
                fgBilledCodes(e.Row, 5) = decNullToZero(drCode("fee_amt"))
                fgBilledCodes(e.Row, 6) = sNullToEmpty(drCode("taxable"))
            End If
            drCode.Close()
        End If

        CalculateTotals()
    End Sub

    Private Sub EstablishRelationship()
        Dim drChargeGuideTypes As SqlDataReader
        Dim Query As String = ""

        ' Runs Query and steps through every row without reading any field, then closes the
        ' reader.
        drChargeGuideTypes = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, Query)

        While drChargeGuideTypes.Read

        End While

        drChargeGuideTypes.Close()
    End Sub

End Class
