' Rebuilds the patient fee-history grid and the summary boxes below it from one SQL query. The
' query unions the patient's payment and charge detail rows (select_order 1) with two sets of
' summed insurance distribution rows (select_order 2). The read loop groups consecutive rows by
' payment_id under a date header row. It adds a detail row per record and keeps running per-group
' and overall totals. Each group's header text, misc-note row and insurance extras are written
' only when the next group starts, and once more after the loop for the last group. The totals,
' the balance colour and the insurance totals are set at the end.
Imports System.Math
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports Melralin.SchedulerShared
Imports Melralin.SchedulerGlobals

Imports Melralin.swControls
Imports Melralin.Solutions.swfrmStandard
Imports Melralin.Solutions.globals
Imports Melralin.Solutions.globals.swglobals
Imports Melralin.Solutions.swdbhelper
Imports Leszynski.Windows.inkToolbarDPE
Imports Melralin.Solutions.schedulerbase
Imports Melralin.Solutions.ReportEngine
Imports melralin.Solutions.swClinicalDecisions
Imports melralin.Solutions.WorxFlow


Partial Public Class PatientFeeHistory
    Inherits Melralin.Solutions.swfrmStandard.swfrmStandard

    ''' <summary>
    ''' Must run on the UI thread because it clears and refills fgFeeHistory and the owed and total
    ''' text boxes. The current filter, the date range, the reverse-order and include-reversed
    ''' checkboxes, _PatientId and _CaseId all shape the result.
    ''' </summary>
    Public Sub Populate()

        ' Forward-only reader over the unioned query. It is closed right after the loop, before
        ' the header flush that follows.
        Dim dr As SqlDataReader
        Dim dtTransactionDate As Date
        ' Comma-separated payment_id of every select_order 1 row, in read order. A payment with
        ' several detail rows appears once per detail. The list is passed to GetInsuranceTotals at
        ' the end.
        Dim sPaymentIds As String = ""
        Dim lastPaymentId As Integer
        Dim lastCaseId As Integer
        Dim lastAppointmentId As Integer
        Dim lastFeeProfileId As Integer
        Dim sMiscNote As String = ""
        Dim sPrintNote As String = ""
        Dim rowIndex As Integer
        Dim sReversed As String = ""
        Dim blnReturn As Boolean = False
        Dim blnRefund As Boolean = False
        Dim lastTransactionId As String = ""
        Dim sSkipTotals As String = ""
        Dim sbuffer As String = ""
        Dim lastPaymentDate As String = ""
        Dim lastCheckNo As String = ""
        ' True until the first header row is created, so the flush of a previous group is skipped
        ' for the first record.
        Dim firsttime As Boolean = True
        Dim decPatBalance As Decimal
        Dim decSumBalance As Decimal
        Dim intSelectOrder As Integer
        Dim decTaxRate As Decimal
        Dim row As C1.Win.C1FlexGrid.Row
        Dim decUnitPrice As Decimal
        Dim intUnits As Integer
        Dim sReverseDate As String = ""
        Dim intCalcLevel As Integer
        ' Alternates between 0 and 1 per payment group when headers are hidden. It picks the Tran0
        ' or Tran1 style for column 0 of detail rows, so groups stay visually separate.
        Dim shade As Integer = 1
        Dim decBalance As Decimal
        ' Only filled inline when rows come oldest-first. Otherwise CalcRunningBalance fills the
        ' Balance column after the grid is built.
        Dim decRunningBalance As Decimal
        Dim decTax As Decimal
        Dim decBilled As Decimal
        ' Sum of counted payment amounts across all groups. It is shown as Total Paid.
        Dim decUnusedPayments As Decimal
        ' Sum of insurance adjustments and write-offs across all groups. It is shown as the other
        ' balance and is subtracted from billed.
        Dim decPaymentBalance As Decimal
        Dim Temp_Ssql As String
        Dim dt As Date
        Dim drNew As C1.Win.C1FlexGrid.CellRange
        Dim description As String
        Dim medicare_em_09 As String = ""

        ' Suspends grid redraws until EndUpdate near the end, so the many row adds and merges
        ' paint once.
        fgFeeHistory.BeginUpdate()

        ' The two Extended filters show the per-detail balance breakdown columns. Every other
        ' filter hides them.
        Dim blnDatesSet As Boolean = cmbFilter.Text = "Include Extended" Or cmbFilter.Text = "Include Extended+Details"
        If blnDatesSet Then
            fgFeeHistory.Cols("SumBalances").Visible = True
            fgFeeHistory.Cols("PatBalance").Visible = True
            fgFeeHistory.Cols("PatPayments").Visible = True
            fgFeeHistory.Cols("PatDueAmt").Visible = True
            fgFeeHistory.Cols("InsBalance").Visible = True
            fgFeeHistory.Cols("InsPayments").Visible = True
            fgFeeHistory.Cols("AdjustWriteoff").Visible = True
            fgFeeHistory.Cols("Writeoff").Visible = True
            fgFeeHistory.Cols("UnusedPaymentAmt").Visible = True
        Else
            fgFeeHistory.Cols("SumBalances").Visible = False
            fgFeeHistory.Cols("PatBalance").Visible = False
            fgFeeHistory.Cols("PatPayments").Visible = False
            fgFeeHistory.Cols("PatDueAmt").Visible = False
            fgFeeHistory.Cols("InsBalance").Visible = False
            fgFeeHistory.Cols("InsPayments").Visible = False
            fgFeeHistory.Cols("AdjustWriteoff").Visible = False
            fgFeeHistory.Cols("Writeoff").Visible = False
            fgFeeHistory.Cols("UnusedPaymentAmt").Visible = False
        End If


        ' Removes every row but row 0, the fixed header row, before refilling.
        fgFeeHistory.Rows.RemoveRange(1, fgFeeHistory.Rows.Count - 1)
        fgFeeHistory.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Free

        ' Reset here because the loop only adds to or subtracts from these boxes.
        txtInsOwes.Value = 0
        txtPatientOwes.Value = 0

        ' Column order matters: the code reads some values by ordinal. Ordinal 0 is the row date,
        ' 4 is the amount and 21 is reversal_dt. Both union branches must keep this same column
        ' count and order.
        Temp_Ssql = "select a.payment_dt, cpt_code, alternate_code, c.description, b.amt, b.units, a.payment_id,"
        Temp_Ssql = Temp_Ssql + " a.case_id, fee_profile_id, b.description payment_description, e.description visit_description,"
        Temp_Ssql = Temp_Ssql + " a.tax_rate, c.taxable, a.appointment_id, a.reversed, transaction_id, transaction_date,"
        Temp_Ssql = Temp_Ssql + " b.cpt_code_id, b.description ppd, b.original, a.patient_membership_bill_id, a.reversal_dt,"
        Temp_Ssql = Temp_Ssql + " b.returned, b.parent_detail_id, b.check_number, a.misc_note, a.print_note, detail_id,"
        Temp_Ssql = Temp_Ssql + " 1 select_order, claim_generated,skip_totals, a.pat_balance, b.ins_resp_type,"
        Temp_Ssql = Temp_Ssql + " b.allocated_to_claim, b.pat_balance pat_balance_det, b.ins_balance ins_balance_det,"
        Temp_Ssql = Temp_Ssql + " pat_due_amt, ins_due_amt, a.calc_level,fixed_due_amt,fixed_balance,unused_payment_amt,"
        Temp_Ssql = Temp_Ssql + " b.pat_payments pat_payments_det, b.ins_payments ins_payments_det,"
        Temp_Ssql = Temp_Ssql + " b.adjust_writeoff adjust_writeoff_det, b.writeoff writeoff_det, b.patient_membership_id,"
        Temp_Ssql = Temp_Ssql + " b.approval_code, c.file_to_insurance, b.total_amt, a.refund "
        Temp_Ssql = Temp_Ssql + " from patient_payment a "
        Temp_Ssql = Temp_Ssql + " inner join patient_payment_detail b on a.payment_id = b.payment_id "
        Temp_Ssql = Temp_Ssql + " left join cpt_codes c on b.cpt_code_id = c.cpt_code_id "
        Temp_Ssql = Temp_Ssql + " Left Join "
        Temp_Ssql = Temp_Ssql + " (appointments d inner join visit_type e on d.visit_type_id = e.visit_type_id ) "
        Temp_Ssql = Temp_Ssql + " on a.appointment_id = d.appointment_id "
        ' The patient id is appended as a number, not a quoted string.
        Temp_Ssql = Temp_Ssql + " where a.patient_id = " + _PatientId.ToString()

        If cbUseDates.Checked Then
            dt = dtpFromDate.Value.Date
            ' The "u" format starts with the ISO yyyy-MM-dd date. Taking the first 10 characters
            ' gives a date-only literal for the between filter, with both ends inclusive.
            Dim FDate As String = dt.ToString("u").Substring(0, 10)
            dt = dtpToDate.Value.Date
            Dim TDate As String = dt.ToString("u").Substring(0, 10)
            Temp_Ssql = Temp_Ssql & " and a.payment_dt between '" & FDate & "' AND '" + TDate + "'"
        End If

        ' Reversed payments are left out unless the user asks for them. The insurance branches
        ' always exclude reversed payments.
        If Not cbIncludeReversed.Checked Then
            Temp_Ssql = Temp_Ssql & " and a.reversed is null "
        End If

        If _CaseId > 0 Then
            Temp_Ssql = Temp_Ssql + " and a.case_id=" + _CaseId.ToString() + " "
        End If

        ' This branch sums insurance distributions per distribution date, trans code, insurance
        ' payment date and check number. It is limited to this patient's unreversed payments. The
        ' nulls pad it to the first select's shape. The -1 lands in fee_profile_id, which later
        ' marks these rows as insurance lines, and the trailing 2 is select_order.
        Temp_Ssql = Temp_Ssql + " union all "
        ' The setting chooses whether the row date in column 0, which drives ordering and the
        ' header date, is the insurance payment date or the distribution date.
        If gFeeHistoryInsDetailPaymentDt Then
            Temp_Ssql = Temp_Ssql + " select b.payment_date, null, null, trans_code, sum(trans_amt), null, null, null, -1, null, null, null, null, null, "
        Else
            Temp_Ssql = Temp_Ssql + " select distrib_dt, null, null, trans_code, sum(trans_amt), null, null, null, -1, null, null, null, null, null, "
        End If
        Temp_Ssql = Temp_Ssql + " null, null, b.payment_date, null, null, null, null, null, null, null, b.check_insurance_no, null, null, null, 2 select_order, null, null, null, null, null, null, null, null, null, null,null,null,null, null,null,null,null, null, null, null, null, null "
        Temp_Ssql = Temp_Ssql + " from insurance_payment_distribution a, insurance_payments b"
        ' The subquery applies the same date and case filters as the main select. Insurance rows
        ' therefore follow the same payments the user is looking at.
        Temp_Ssql = Temp_Ssql + " where payment_id in (select payment_id from patient_payment where reversed is null and patient_id = " + _PatientId.ToString()

        If cbUseDates.Checked Then
            dt = dtpFromDate.Value.Date
            Dim FDate As String = dt.ToString("u").Substring(0, 10)
            dt = dtpToDate.Value.Date
            Dim TDate As String = dt.ToString("u").Substring(0, 10)
            Temp_Ssql = Temp_Ssql & " and payment_dt between '" & FDate & "' AND '" + TDate + "'"
        End If
        If _CaseId > 0 Then
            Temp_Ssql = Temp_Ssql + " and case_id = " + _CaseId.ToString() + " "
        End If

        Temp_Ssql = Temp_Ssql + ") and trans_code in ('PrimInsPayment','PrimInsAdjust','SecInsPayment','SecInsAdjust','TerInsPayment','TerInsAdjust','TransferInsWriteoff') "
        Temp_Ssql = Temp_Ssql + " and a.insurance_payment_id = b.insurance_payment_id "
        ' A second date filter applies to the distribution itself. It is applied to whichever date
        ' the setting chose for column 0.
        If cbUseDates.Checked Then
            dt = dtpFromDate.Value.Date
            Dim FDate As String = dt.ToString("u").Substring(0, 10)
            dt = dtpToDate.Value.Date
            Dim TDate As String = dt.ToString("u").Substring(0, 10)
            If gFeeHistoryInsDetailPaymentDt Then
                Temp_Ssql = Temp_Ssql & " and b.payment_date between '" & FDate & "' AND '" + TDate + "'"
            Else
                Temp_Ssql = Temp_Ssql & " and distrib_dt between '" & FDate & "' AND '" + TDate + "'"
            End If
        End If

        Temp_Ssql = Temp_Ssql + " group by distrib_dt, trans_code, payment_date,check_insurance_no  "
        ' This third branch takes distributions with no insurance payment record
        ' (insurance_payment_id 0) described as 'Patient Bulk'. They are summed per date and code.
        ' Their transaction date is the distribution date and they have no check number.
        Temp_Ssql = Temp_Ssql + " union all "
        Temp_Ssql = Temp_Ssql + " select distrib_dt, null, null, trans_code, sum(trans_amt), null, null, null, -1, null, null, null, null, null, "
        Temp_Ssql = Temp_Ssql + " null, null, distrib_dt, null, null, null, null, null, null, null, null, null, null, null, 2 select_order, null, null, null, null, null, null, null, null, null, null,null,null,null, null,null,null,null, null, null, null, null, null "
        Temp_Ssql = Temp_Ssql + " from insurance_payment_distribution a "
        Temp_Ssql = Temp_Ssql + " where payment_id in (select payment_id from patient_payment where reversed is null and patient_id = " + _PatientId.ToString()

        If cbUseDates.Checked Then
            dt = dtpFromDate.Value.Date
            Dim FDate As String = dt.ToString("u").Substring(0, 10)
            dt = dtpToDate.Value.Date
            Dim TDate As String = dt.ToString("u").Substring(0, 10)
            Temp_Ssql = Temp_Ssql & " and payment_dt between '" & FDate & "' AND '" + TDate + "'"
        End If

        If _CaseId > 0 Then
            Temp_Ssql = Temp_Ssql + " and case_id = " + _CaseId.ToString() + " "
        End If

        Temp_Ssql = Temp_Ssql + ") and trans_code in ('PrimInsPayment','PrimInsAdjust','SecInsPayment','SecInsAdjust','TerInsPayment','TerInsAdjust','TransferInsWriteoff') "
        Temp_Ssql = Temp_Ssql + " and insurance_payment_id = 0 and description = 'Patient Bulk' "
        Temp_Ssql = Temp_Ssql + " group by distrib_dt, trans_code  "
        ' The ORDER BY uses the first select's column names. select_order puts patient rows ahead
        ' of insurance rows on the same date, and detail_id keeps details in entry order. The
        ' reverse-order box means oldest first.
        If cbReverseOrder.Checked Then
            Temp_Ssql = Temp_Ssql + " order by a.payment_dt asc, select_order, detail_id "
        Else
            Temp_Ssql = Temp_Ssql + " order by a.payment_dt desc, select_order, detail_id desc "
        End If
        dr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, Temp_Ssql)


        While dr.Read()

            ' Every branch of the query yields select_order 1 or 2. Any other value falls to the
            ' bare insurance-style row in the Else branch.
            If intNullToEmpty(dr("select_order")) = 1 Or intNullToEmpty(dr("select_order")) = 2 Then
                If intNullToEmpty(dr("select_order")) = 1 Then
                    If sPaymentIds = "" Then
                        sPaymentIds = intNullToEmpty(dr("payment_id")).ToString
                    Else
                        sPaymentIds = sPaymentIds & "," & intNullToEmpty(dr("payment_id")).ToString
                    End If

                End If

                ' A calc_level of 0 takes the patient-owed amount from the payment-level
                ' pat_balance. A value above 0 uses each detail's own patient and insurance
                ' balances instead.
                intCalcLevel = smallintNullToEmpty(dr("calc_level"))

                ' A change of payment_id starts a new group. Consecutive insurance rows share the
                ' same converted payment_id and so stay under one header.
                If lastPaymentId <> intNullToEmpty(dr("payment_id")) Then
                    If Not firsttime Then

                        ' The previous payment's misc note goes in its own row after its details.
                        ' The note is merged across columns 1 to 7. The row carries the payment,
                        ' case, fee-profile and appointment ids so row-based actions can find its
                        ' payment.
                        If sMiscNote <> "" Then
                            row = fgFeeHistory.Rows.Add
                            row.AllowMerging = True
                            Dim mergedRange As C1.Win.C1FlexGrid.CellRange = fgFeeHistory.GetCellRange(row.Index, 1, row.Index, 7)
                            mergedRange.Data = sMiscNote
                            row("paymentdt") = dtTransactionDate
                            row("printnote") = sPrintNote
                            row("Payment_Id") = lastPaymentId
                            row("TransactionId") = lastTransactionId
                            row("CaseId") = lastCaseId
                            row("FeeProfileId") = lastFeeProfileId
                            row("appointmentid") = lastAppointmentId

                            fgFeeHistory.MergedRanges.Add(mergedRange)

                            row.Style = fgFeeHistory.Styles("MiscNoteRow")
                            ' Resizes row heights so the merged note text fits.
                            fgFeeHistory.AutoSizeRows()

                        End If


                        If gInsuranceBillingEnabled Then
                            ' GetPaymentTransactions gets the previous group's balance, its
                            ' payment id, the filter text, the running paid total and calc_level.
                            GetPaymentTransactions(decBalance, lastPaymentId, cmbFilter.Text, decUnusedPayments, intCalcLevel)
                        End If

                        If Not gHideBalancesInHistoryHeaders Then
                            ' Fills in the header row created for the previous group with its
                            ' balance. Any reversal date captured from a reversed row in that
                            ' group is appended.
                            fgFeeHistory(rowIndex, 3) = "Balance Due: " + decBalance.ToString("c") + sReverseDate
                        End If

                        ' Cleared so the reversal text does not carry into the next group's
                        ' header.
                        sReverseDate = ""

                        ' A skip_totals value of "PatPay" relabels the header as an insurance
                        ' payment, even when balances are hidden in headers.
                        If sSkipTotals = "PatPay" Then
                            fgFeeHistory(rowIndex, 3) = "Insurance Payment: " + decBalance.ToString("c")
                        End If

                        ' For insurance groups this label replaces the balance text. When
                        ' insurance info is enabled, the check number and payment date from the
                        ' group's first row are merged over columns 3 to 5.
                        If gHideInsuranceBalInFeeHistory And intSelectOrder = 2 Then
                            fgFeeHistory(rowIndex, 3) = "Ins Payment/Adjustment "


                            If gIncludeInsInfoFeeHistory Then
                                fgFeeHistory.Rows(rowIndex).AllowMerging = True
                                Dim mergedRangePat As C1.Win.C1FlexGrid.CellRange = fgFeeHistory.GetCellRange(rowIndex, 3, rowIndex, 5)
                                mergedRangePat.Data = "Ins Pay/Adj  Ck #: " & lastCheckNo & "  " & lastPaymentDate
                                fgFeeHistory.MergedRanges.Add(mergedRangePat)
                            End If

                        End If


                        ' For patient-payment groups, the summed detail pat_balance is merged over
                        ' columns 5 to 7. The string-typed style lets a text label sit in columns
                        ' that otherwise hold amounts.
                        If gShowPatBalInHistoryHeaders And intSelectOrder = 1 Then
                            fgFeeHistory.Rows(rowIndex).AllowMerging = True
                            Dim mergedRangePat As C1.Win.C1FlexGrid.CellRange = fgFeeHistory.GetCellRange(rowIndex, 5, rowIndex, 7)
                            Dim header_style As C1.Win.C1FlexGrid.CellStyle = fgFeeHistory.Styles.Add("StyleString", fgFeeHistory.Styles.Normal)
                            header_style.DataType = GetType(String)
                            mergedRangePat.Style = header_style
                            mergedRangePat.Data = "Patient Bal: " + decPatBalance.ToString("c")
                            fgFeeHistory.MergedRanges.Add(mergedRangePat)


                        End If

                        ' With headers hidden, the header row stays in the grid but is invisible.
                        ' The shade flips so the next group's date cells get the other style.
                        If gFeeHistoryHideHeaders Then
                            fgFeeHistory.Rows(rowIndex).Visible = False
                            If shade = 1 Then
                                shade = 0
                            Else
                                shade = 1
                            End If
                        End If
                        ' In the "Ins Pmts After Trans" view, GetInsuranceDetailsSum adds summary
                        ' rows after each unreversed patient-payment group. The rows come straight
                        ' after the group's details and misc note.
                        If gInsuranceBillingEnabled And sReversed = "" And cmbFilter.Text = "Ins Pmts After Trans" And intSelectOrder = 1 Then
                            GetInsuranceDetailsSum(lastPaymentId)
                        End If

                    End If

                    ' The new group's header row is added now, but its text is only written at the
                    ' next flush. rowIndex remembers where it is.
                    row = fgFeeHistory.Rows.Add
                    rowIndex = row.Index
                    ' With a visit type, the date and visit description are merged across columns
                    ' 0 to 2. Otherwise only the short date goes in column 0.
                    If Not sNullToEmpty(dr("visit_description")) = "" Then
                        row.AllowMerging = True
                        Dim mergedRangeVisit As C1.Win.C1FlexGrid.CellRange = fgFeeHistory.GetCellRange(row.Index, 0, row.Index, 2)
                        mergedRangeVisit.Data = dtNullToEmpty(dr(0)).ToShortDateString + " - " + sNullToEmpty(dr("visit_description"))
                        fgFeeHistory.MergedRanges.Add(mergedRangeVisit)
                    Else
                        fgFeeHistory(row.Index, 0) = dtNullToEmpty(dr(0)).ToShortDateString
                    End If

                    fgFeeHistory(row.Index, "payment_id") = intNullToEmpty(dr("payment_id"))
                    fgFeeHistory(row.Index, "CaseId") = intNullToEmpty(dr("case_id"))
                    fgFeeHistory(row.Index, "FeeProfileId") = intNullToEmpty(dr("fee_profile_id"))
                    fgFeeHistory(row.Index, "appointmentid") = intNullToEmpty(dr("appointment_id"))
                    fgFeeHistory(row.Index, "ClaimGenerated") = sNullToEmpty(dr("claim_generated"))
                    fgFeeHistory(row.Index, "paymentdt") = dtNullToEmpty(dr(0))
                    row.Style = fgFeeHistory.Styles("DateRow")
                    dtTransactionDate = dtNullToEmpty(dr(0))
                    lastCaseId = intNullToEmpty(dr("case_id"))
                    lastPaymentId = intNullToEmpty(dr("payment_id"))
                    lastFeeProfileId = intNullToEmpty(dr("fee_profile_id"))
                    sMiscNote = sNullToEmpty(dr("misc_note"))
                    sPrintNote = sNullToEmpty(dr("print_note"))
                    lastTransactionId = sNullToEmpty(dr("transaction_id"))
                    lastAppointmentId = intNullToEmpty(dr("appointment_id"))
                    ' These values describe the whole group. They are read from its first row and
                    ' used when the group is flushed.
                    sSkipTotals = sNullToEmpty(dr("skip_totals"))
                    sReversed = sNullToEmpty(dr("reversed"))
                    intSelectOrder = intNullToEmpty(dr("select_order"))
                    lastCheckNo = sNullToEmpty(dr("check_number"))
                    lastPaymentDate = dtNullToEmpty(dr("transaction_date")).ToShortDateString
                    decPatBalance = 0
                    decSumBalance = 0
                    ' The stored rate is a percentage, so 7.5 becomes 0.075.
                    decTaxRate = decNullToZero(dr("tax_rate")) * 0.01

                    firsttime = False
                    decBalance = 0

                    row("reversed") = sNullToEmpty(dr("reversed"))

                    ' Payment-level patient balance is added once per payment, at its header. It
                    ' is added only when no claim was generated and calc_level is 0, since level
                    ' above 0 adds detail balances instead.
                    If Not sNullToEmpty(dr("claim_generated")) = "Y" Then
                        If intCalcLevel = 0 Then
                            txtPatientOwes.Value += decNullToZero(dr("pat_balance"))
                        End If


                    End If

                End If

                ' Every record, charge or payment, gets its own detail row under the current
                ' header.
                row = fgFeeHistory.Rows.Add
                fgFeeHistory(row.Index, "codeId") = intNullToEmpty(dr("cpt_code_id"))
                fgFeeHistory(row.Index, 1) = sNullToEmpty(dr("cpt_code"))
                fgFeeHistory(row.Index, 2) = sNullToEmpty(dr("alternate_code"))
                fgFeeHistory(row.Index, "DetailId") = intNullToEmpty(dr("detail_id"))


                If sNullToEmpty(dr("returned")) = "Y" Then
                    blnReturn = True
                Else
                    blnReturn = False
                End If

                If sNullToEmpty(dr("refund")) = "Y" Then
                    blnRefund = True
                Else
                    blnRefund = False
                End If


                ' A row with no CPT or alternate code, and a cpt_code_id other than -1, is treated
                ' as a payment or adjustment. Everything else is treated as a charge.
                If sNullToEmpty(dr("cpt_code")) = "" And sNullToEmpty(dr("alternate_code")) = "" And Not intNullToEmpty(dr("cpt_code_id")) = -1 Then
                    If blnReturn Then
                        fgFeeHistory(row.Index, 3) = "Return - " + sNullToEmpty(dr("payment_description"))
                    Else
                        ' A fee_profile_id of -1 marks insurance distribution rows from the union,
                        ' whose trans code sits in the description column. Patient payments show
                        ' their method, with the check number appended only for "Check" payments.
                        If intNullToEmpty(dr("fee_profile_id")) = -1 Then
                            fgFeeHistory(row.Index, 3) = TranslateTransCode(sNullToEmpty(dr("description")))
                        Else
                            fgFeeHistory(row.Index, 3) = "Payment - " + sNullToEmpty(dr("payment_description")) + IIf(Not sNullToEmpty(dr("check_number")) = "" And sNullToEmpty(dr("payment_description")) = "Check", " #" + sNullToEmpty(dr("check_number")), "")
                        End If
                    End If

                    ' The amount comes from ordinal 4. Returned payments are shown negated.
                    fgFeeHistory(row.Index, "total") = decNullToZero(dr.GetDecimal(4))

                    If blnReturn Then
                        fgFeeHistory(row.Index, "total") = fgFeeHistory(row.Index, "total") * -1
                    End If

                    ' In VB And binds tighter than Or. The balance therefore drops when insurance
                    ' billing is off, or when the case does not use insurance and the row is not a
                    ' refund.
                    If gInsuranceBillingEnabled = False Or UsingInsurance(intNullToEmpty(dr("case_id"))) = False And blnRefund = False Then
                        decBalance -= decNullToZero(dr.GetDecimal(4))
                    End If

                    row.Style = fgFeeHistory.Styles("PaymentRow")
                    fgFeeHistory(row.Index, "original") = sNullToEmpty(dr("original"))
                    row("reversed") = sNullToEmpty(dr("reversed"))

                    ' Only unreversed rows that are not a "Prepaid Credit" and have no skip_totals
                    ' feed the summary totals. Adjustments and write-offs go to the other balance.
                    ' Refunds and all other payments count as paid, but "Patient Payments Only"
                    ' counts only select_order 1 rows.
                    If sNullToEmpty(dr("reversed")) = "" And Not sNullToEmpty(dr("payment_description")) = "Prepaid Credit" And sNullToEmpty(dr("skip_totals")) = "" Then
                        If sNullToEmpty(dr("description")) = "PrimInsAdjust" Or sNullToEmpty(dr("description")) = "SecInsAdjust" Or sNullToEmpty(dr("description")) = "TerInsAdjust" Or sNullToEmpty(dr("description")) = "TransferInsWriteoff" Or sNullToEmpty(dr("description")) = "TransferPatWriteoff" Or sNullToEmpty(dr("payment_description")) = "Writeoff" Or sNullToEmpty(dr("payment_description")) = "WriteOff" Then
                            decPaymentBalance += decNullToZero(dr.GetDecimal(4))
                        Else
                            If blnRefund Then
                                decUnusedPayments += decNullToZero(dr.GetDecimal(4))
                            Else
                                If cmbFilter.Text = "Patient Payments Only" And intNullToEmpty(dr("select_order")) = 1 Then
                                    decUnusedPayments += decNullToZero(dr.GetDecimal(4))
                                ElseIf Not cmbFilter.Text = "Patient Payments Only" Then
                                    decUnusedPayments += decNullToZero(dr.GetDecimal(4))
                                End If

                            End If

                        End If

                        ' Inline running balance for oldest-first order. Payments lower it.
                        If gFeeHistoryRunningBalance And cbReverseOrder.Checked Then
                            decRunningBalance -= decNullToZero(dr.GetDecimal(4))
                        End If
                        ' Any unused amount on a payment is taken off what the patient owes.
                        If Not decNullToZero(dr("unused_payment_amt")) = 0 Then
                            txtPatientOwes.Value -= decNullToZero(dr("unused_payment_amt"))
                        End If
                    End If

                    row("InsRespType") = sNullToEmpty(dr("ins_resp_type"))
                    row("AllocatedToClaim") = sNullToEmpty(dr("allocated_to_claim"))
                    ' These rows are hidden only after they were counted above. Filters therefore
                    ' change what is shown but not the summary totals.
                    If cmbFilter.Text = "Charges Only" Or (cmbFilter.Text = "Patient Payments Only" And intNullToEmpty(dr("select_order")) = 2) Or _
                        (cmbFilter.Text = "Ins Pmts After Trans" And intNullToEmpty(dr("select_order")) = 2) Or _
                         (cmbFilter.Text = "Patient Payments Only" And sNullToEmpty(dr("payment_description")) = "Prepaid Credit") Then
                        row.Visible = False
                    End If
                Else
                    'for chargeitems
                    If intNullToEmpty(dr("cpt_code_id")) = -1 Then
                        fgFeeHistory(row.Index, 3) = sNullToEmpty(dr("ppd"))
                    Else
                        fgFeeHistory(row.Index, 3) = sNullToEmpty(dr("description"))
                    End If

                    fgFeeHistory(row.Index, "original") = sNullToEmpty(dr("original"))
                    fgFeeHistory(row.Index, 4) = intNullToEmpty(dr("units"))
                    fgFeeHistory(row.Index, 5) = decNullToZero(dr.GetDecimal(4))
                    intUnits = intNullToEmpty(dr("units"))
                    decUnitPrice = decNullToZero(dr.GetDecimal(4))

                    ' Tax is recomputed from units, price and rate, then checked against the
                    ' stored total_amt. If units times price already equals total_amt, tax is 0.
                    ' If the computed tax does not add up to it, the stored difference wins. For 2
                    ' units at 10.00 and rate 0.075, tax is 1.50. A total_amt of 20 gives 0, and
                    ' 21.49 gives 1.49.
                    If sNullToEmpty(dr("taxable")) = "Y" Then
                        decTax = System.Math.Round(intUnits * decUnitPrice * decTaxRate, 2)
                        If intUnits * decUnitPrice = decNullToZero(dr("total_amt")) Then
                            decTax = 0
                        Else
                            If Not (intUnits * decUnitPrice) + decTax = decNullToZero(dr("total_amt")) Then
                                decTax = decNullToZero(dr("total_amt")) - (intUnits * decUnitPrice)
                            End If
                        End If
                    Else
                        decTax = 0
                    End If

                    fgFeeHistory(row.Index, "tax") = decTax
                    fgFeeHistory(row.Index, "total") = (intUnits * decUnitPrice) + decTax

                    ' The group's header balance includes every charge row, reversed or returned.
                    ' The billed total below counts only unreversed, non-returned original lines.
                    decBalance = decBalance + (intUnits * decUnitPrice) + decTax
                    row("reversed") = sNullToEmpty(dr("reversed"))

                    ' An original value of "Y" or empty counts as an original charge. When
                    ' calc_level is above 0, the detail-level insurance and patient balances feed
                    ' the owed boxes.
                    If sNullToEmpty(dr("reversed")) = "" And (sNullToEmpty(dr("original")) = "Y" Or sNullToEmpty(dr("original")) = "") Then

                        If Not blnReturn Then
                            decBilled = decBilled + (intUnits * decUnitPrice) + decTax
                            If intCalcLevel > 0 Then
                                txtInsOwes.Value += decNullToZero(dr("ins_balance_det"))
                                txtPatientOwes.Value += decNullToZero(dr("pat_balance_det"))
                            End If

                            If gFeeHistoryRunningBalance And cbReverseOrder.Checked Then
                                decRunningBalance = decRunningBalance + (intUnits * decUnitPrice) + decTax
                            End If
                        End If
                    End If

                    ' Charges are hidden in both payment-only filters but still add to the balance
                    ' and the billed total.
                    If cmbFilter.Text = "Payments Only" Or cmbFilter.Text = "Patient Payments Only" Then
                        row.Visible = False
                    End If

                End If

                ' Reversed rows get the Reversed style. Their reversal_dt, ordinal 21, is saved to
                ' append to the group header at flush time.
                If row("reversed") = "Y" Then

                    row.Style = fgFeeHistory.Styles("Reversed")
                    If Not dr.IsDBNull(21) Then
                        sReverseDate = "          Reversed:" + dtNullToEmpty(dr("reversal_dt")).ToString("g")
                    End If

                End If

                ' With headers hidden, each detail row shows the date itself in column 0, shaded
                ' by its group.
                If gFeeHistoryHideHeaders Then
                    fgFeeHistory(row.Index, 0) = dtNullToEmpty(dr(0))
                    If shade = 0 Then

                        fgFeeHistory.SetCellStyle(row.Index, 0, fgFeeHistory.Styles("Tran0"))

                    Else
                        fgFeeHistory.SetCellStyle(row.Index, 0, fgFeeHistory.Styles("Tran1"))
                    End If
                End If

                ' Key columns are copied onto every detail row so actions on any row can find its
                ' payment, case, appointment and parent detail.
                fgFeeHistory(row.Index, "Payment_Id") = intNullToEmpty(dr("payment_id"))
                fgFeeHistory(row.Index, "TransactionId") = sNullToEmpty(dr("transaction_id"))
                fgFeeHistory(row.Index, "CaseId") = intNullToEmpty(dr("case_id"))
                fgFeeHistory(row.Index, "FeeProfileId") = intNullToEmpty(dr("fee_profile_id"))
                fgFeeHistory(row.Index, "colDate") = dtNullToEmpty(dr("transaction_date"))
                fgFeeHistory(row.Index, "appointmentid") = intNullToEmpty(dr("appointment_id"))
                fgFeeHistory(row.Index, "paymentdt") = dtNullToEmpty(dr(0))
                fgFeeHistory(row.Index, "parent_detail_id") = intNullToEmpty(dr("parent_detail_id"))
                fgFeeHistory(row.Index, "ClaimGenerated") = sNullToEmpty(dr("claim_generated"))
                ' SumBalances adds the six per-detail buckets. For coded charges it should equal
                ' the row total, or the cell is styled NotBalanced. A total of 50 against buckets
                ' of 10, 20 and 15 (sum 45) is flagged.
                fgFeeHistory(row.Index, "SumBalances") = decNullToZero(dr("pat_balance_det")) + decNullToZero(dr("pat_payments_det")) + decNullToZero(dr("ins_balance_det")) + decNullToZero(dr("ins_payments_det")) + decNullToZero(dr("adjust_writeoff_det")) + decNullToZero(dr("writeoff_det"))


                If (fgFeeHistory(row.Index, "total") <> fgFeeHistory(row.Index, "SumBalances")) And (intNullToEmpty(dr("cpt_code_id")) > 0) Then
                    fgFeeHistory.SetCellStyle(row.Index, fgFeeHistory.Cols("SumBalances").Index, fgFeeHistory.Styles("NotBalanced"))
                End If

                fgFeeHistory(row.Index, "PatBalance") = decNullToZero(dr("pat_balance_det"))
                fgFeeHistory(row.Index, "PatPayments") = decNullToZero(dr("pat_payments_det"))
                fgFeeHistory(row.Index, "PatDueAmt") = decNullToZero(dr("pat_due_amt"))
                fgFeeHistory(row.Index, "InsBalance") = decNullToZero(dr("ins_balance_det"))
                fgFeeHistory(row.Index, "InsPayments") = decNullToZero(dr("ins_payments_det"))
                fgFeeHistory(row.Index, "AdjustWriteoff") = decNullToZero(dr("adjust_writeoff_det"))
                fgFeeHistory(row.Index, "Writeoff") = decNullToZero(dr("writeoff_det"))
                fgFeeHistory(row.Index, "UnusedPaymentAmt") = decNullToZero(dr("unused_payment_amt"))
                fgFeeHistory(row.Index, "patient_membership_bill_id") = intNullToEmpty(dr("patient_membership_bill_id"))

                fgFeeHistory(row.Index, "patient_membership_id") = intNullToEmpty(dr("patient_membership_id"))
                fgFeeHistory(row.Index, "ApprovalCode") = sNullToEmpty(dr("approval_code")).Trim
                fgFeeHistory(row.Index, "FileToInsurance") = sNullToEmpty(dr("file_to_insurance")).Trim
                fgFeeHistory(row.Index, "Refund") = sNullToEmpty(dr("refund"))


                ' The detail filters add insurance activity rows under each unreversed detail via
                ' GetInsuranceDetails, keyed by payment and detail id.
                If gInsuranceBillingEnabled And row("reversed") = "" And (cmbFilter.Text = "Include Details" Or cmbFilter.Text = "Include Details(+)" Or cmbFilter.Text = "Include Ins Only" Or cmbFilter.Text = "Include Ins Only(+)" Or cmbFilter.Text = "Include Extended+Details") Then
                    GetInsuranceDetails(intNullToEmpty(dr("payment_id")), intNullToEmpty(dr("detail_id")))
                End If

                ' Per-group sums reset at each header. decPatBalance feeds the "Patient Bal"
                ' header label.
                decPatBalance = decPatBalance + decNullToZero(dr("pat_balance_det"))
                decSumBalance = decPatBalance + decNullToZero(dr("ins_balance_det"))

            Else

                ' A single row with the date, code and a merged description, with any alternate
                ' code appended. Payment_Id is 0 and the InsPaymentRow style is applied.
                row = fgFeeHistory.Rows.Add
                row.AllowMerging = True

                fgFeeHistory(row.Index, 0) = dtNullToEmpty(dr(0)).ToShortDateString
                fgFeeHistory(row.Index, 1) = sNullToEmpty(dr("cpt_code"))

                drNew = fgFeeHistory.GetCellRange(row.Index, 3, row.Index, 5)
                description = sNullToEmpty(dr("description"))
                medicare_em_09 = sNullToEmpty(dr("alternate_code"))

                If Not medicare_em_09 = "" Then
                    drNew.Data = description + " " + medicare_em_09
                Else
                    drNew.Data = description

                End If
                fgFeeHistory.MergedRanges.Add(drNew)
                row("total") = decNullToZero(dr.GetDecimal(4))
                row("Payment_Id") = 0
                decUnitPrice = decNullToZero(dr.GetDecimal(4))

                row.Style = fgFeeHistory.Styles("InsPaymentRow")

                If gFeeHistoryHideHeaders Then
                    fgFeeHistory(row.Index, 0) = dtNullToEmpty(dr(0))
                    If shade = 0 Then
                        fgFeeHistory.SetCellStyle(row.Index, 0, fgFeeHistory.Styles("Tran0"))
                    Else
                        fgFeeHistory.SetCellStyle(row.Index, 0, fgFeeHistory.Styles("Tran1"))
                    End If
                End If

                If cmbFilter.Text = "Charges Only" Then
                    row.Visible = False
                End If
            End If

            ' Only charge-like rows get a status icon, and the first matching case wins. Unbilled
            ' patient balance on a fileable code comes first, then balances owed by both parties,
            ' then an ungenerated claim, then patient-owed, then insurance-owed.
            If Not sNullToEmpty(dr("cpt_code")) = "" Or Not sNullToEmpty(dr("alternate_code")) = "" Or intNullToEmpty(dr("cpt_code_id")) = -1 Then
                If UsingInsurance(intNullToEmpty(dr("case_id"))) And sNullToEmpty(dr("claim_generated")) = "" And decNullToZero(dr("pat_balance_det")) > 0 And sNullToEmpty(dr("file_to_insurance")) = "Y" And Not DontFileToInsuranceOverride(intNullToEmpty(dr("case_id")), intNullToEmpty(dr("cpt_code_id"))) Then
                    fgFeeHistory.SetCellImage(row.Index, 0, CombinedNotGenPatOwes)
                ElseIf UsingInsurance(intNullToEmpty(dr("case_id"))) And decNullToZero(dr("ins_balance_det")) > 0 And decNullToZero(dr("pat_balance_det")) > 0 Then
                    fgFeeHistory.SetCellImage(row.Index, 0, CombinedInsOwesPatOwes)
                ElseIf UsingInsurance(intNullToEmpty(dr("case_id"))) And sNullToEmpty(dr("claim_generated")) = "" And sNullToEmpty(dr("file_to_insurance")) = "Y" And Not DontFileToInsuranceOverride(intNullToEmpty(dr("case_id")), intNullToEmpty(dr("cpt_code_id"))) Then
                    fgFeeHistory.SetCellImage(row.Index, 0, ClaimNotGeneratedImage)
                ElseIf decNullToZero(dr("pat_balance_det")) > 0 Then
                    fgFeeHistory.SetCellImage(row.Index, 0, PatientOwesImage)
                ElseIf decNullToZero(dr("ins_balance_det")) > 0 Then
                    fgFeeHistory.SetCellImage(row.Index, 0, InsuranceOwesImage)
                End If

            End If

            ' With oldest-first order, each row shows the running balance as it stands after that
            ' row.
            If gFeeHistoryRunningBalance And cbReverseOrder.Checked Then
                fgFeeHistory(row.Index, "Balance") = decRunningBalance
            End If

        End While
        ' Flushes the last group, which the loop never reaches because no new payment_id follows
        ' it. Unlike the in-loop flush, it does not check skip_totals or toggle shade. It adds the
        ' insurance sum only when rows are newest-first, and it does not check select_order.
        dr.Close()


        If Not firsttime Then
            If Not sMiscNote = "" Then
                row = fgFeeHistory.Rows.Add
                row.AllowMerging = True
                Dim mergedRange1 As C1.Win.C1FlexGrid.CellRange = fgFeeHistory.GetCellRange(row.Index, 1, row.Index, 7)
                mergedRange1.Data = sMiscNote
                row("paymentdt") = dtTransactionDate
                row("printnote") = sPrintNote
                row("Payment_Id") = lastPaymentId
                row("TransactionId") = lastTransactionId
                row("CaseId") = lastCaseId
                row("FeeProfileId") = lastFeeProfileId
                row("appointmentid") = lastAppointmentId

                fgFeeHistory.MergedRanges.Add(mergedRange1)

                row.Style = fgFeeHistory.Styles("MiscNoteRow")
                fgFeeHistory.AutoSizeRows()

            End If

            If gInsuranceBillingEnabled Then
                GetPaymentTransactions(decBalance, lastPaymentId, cmbFilter.Text, decUnusedPayments, intCalcLevel)
            End If


            If Not gHideBalancesInHistoryHeaders Then
                fgFeeHistory(rowIndex, 3) = "Balance Due: " + decBalance.ToString("c") + sReverseDate
            End If

            If gHideInsuranceBalInFeeHistory And intSelectOrder = 2 Then
                fgFeeHistory(rowIndex, 3) = "Ins Payment/Adjustment "


                If gIncludeInsInfoFeeHistory Then
                    fgFeeHistory.Rows(rowIndex).AllowMerging = True
                    Dim mergedRangePat As C1.Win.C1FlexGrid.CellRange = fgFeeHistory.GetCellRange(rowIndex, 3, rowIndex, 5)
                    mergedRangePat.Data = "Ins Pay/Adj  Ck #: " & lastCheckNo & "  " & lastPaymentDate
                    fgFeeHistory.MergedRanges.Add(mergedRangePat)
                End If

            End If

            If gShowPatBalInHistoryHeaders And intSelectOrder = 1 Then
                fgFeeHistory.Rows(rowIndex).AllowMerging = True
                Dim mergedRangePat As C1.Win.C1FlexGrid.CellRange = fgFeeHistory.GetCellRange(rowIndex, 5, rowIndex, 7)
                Dim header_style As C1.Win.C1FlexGrid.CellStyle = fgFeeHistory.Styles.Add("StyleString", fgFeeHistory.Styles.Normal)
                header_style.DataType = GetType(String)
                mergedRangePat.Style = header_style
                mergedRangePat.Data = "Patient Bal: " + decPatBalance.ToString("c")
                fgFeeHistory.MergedRanges.Add(mergedRangePat)
            End If

            If gFeeHistoryHideHeaders Then
                fgFeeHistory.Rows(rowIndex).Visible = False 'Row headers set to not visible if gFeeHistoryHideHeaders = true
            End If
            If gInsuranceBillingEnabled And sReversed = "" And cmbFilter.Text = "Ins Pmts After Trans" And Not cbReverseOrder.Checked Then
                GetInsuranceDetailsSum(lastPaymentId)
            End If
        End If

        ' Newest-first order cannot accumulate top-down while reading, so CalcRunningBalance fills
        ' the Balance column after all rows exist.
        If gFeeHistoryRunningBalance And Not cbReverseOrder.Checked Then
            CalcRunningBalance()
        End If

        ' "Charges Only" zeroes the payment totals, so the balance equals billed plus membership
        ' dues.
        If cmbFilter.Text = "Charges Only" Then
            decUnusedPayments = 0
            decPaymentBalance = 0
        End If
        ' Membership bill dues are added to billed before the totals are shown.
        decBilled = decBilled + GetMembershipBillDue(_PatientId, 0)
        txtTotalDue.Value = decBilled
        txtTotalPaid.Value = decUnusedPayments
        txtOtherBalance.Value = decPaymentBalance
        ' Billed minus paid minus adjustments. Billed 100, paid 60 and adjustments 15 leave 25
        ' outstanding, shown in red.
        txtTotalBalance.Value = (decBilled - decUnusedPayments) - decPaymentBalance

        ' Positive means the patient owes, and only then is the past-due statement button enabled.
        ' Negative is shown as a credit in green. This method never disables the button.
        If txtTotalBalance.Value > 0 Then
            txtTotalBalance.ForeColor = Color.Red
            lblOutstanding.Text = "Outstanding:"
            pbCreatePastDueStatment.Enabled = True
        ElseIf txtTotalBalance.Value < 0 Then
            txtTotalBalance.ForeColor = Color.DarkGreen
            lblOutstanding.Text = "Credit:"
        Else
            txtTotalBalance.ForeColor = Color.Black
            lblOutstanding.Text = "Balance:"
        End If

        ' Insurance totals are only fetched when at least one select_order 1 row was read.
        If gInsuranceBillingEnabled And Not sPaymentIds = "" Then
            GetInsuranceTotals(sPaymentIds)
        End If
        fgFeeHistory.EndUpdate()

        ' Oldest-first order puts the newest activity at the bottom, so the last row is selected
        ' to bring it into view.
        If cbReverseOrder.Checked Then
            fgFeeHistory.Select(fgFeeHistory.Rows.Count - 1, 4)
        End If


    End Sub

End Class
