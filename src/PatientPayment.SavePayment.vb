#Region " Imports "

Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Data.SqlTypes
Imports System.Math

Imports melralin.Solutions.globals
Imports melralin.Solutions.swfrmStandardSave
Imports melralin.Solutions.swWindowControls
Imports melralin.solutions.swdbhelper
Imports SchedulerShared
Imports Microsoft.Win32

Imports C1.Win.C1Input
Imports C1.Win.C1FlexGrid

#End Region

Partial Public Class PatientPayment
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave

#Region " Windows Form Designer generated code "

#End Region


    ''' <summary>
    ''' Records the payment shown on the form as one new patient_payment header row. It then adds
    ''' one patient_payment_detail row for each saved billed-code row and each saved payment row,
    ''' all linked by the key from GetKey. When an existing transaction is being edited, the old
    ''' payment is reversed first, and at the end claim links move from the old _PaymentId to the
    ''' new key. Billed-code rows can also add patient_deductibles rows, mark membership visit
    ''' counts for update and decrease item quantities, while payment rows are each passed to
    ''' ApplyPatientPaymentToPatientResponsibility with their new detail id. Afterwards the form
    ''' adopts the new key, links appointments, may bill the next membership period, shows a
    ''' receipt, raises Populate and sets TransactionComplete.
    ''' </summary>
    Private Sub SavePayment()
        Dim invoiceNo As String
        Dim Index As Integer
        Dim sql As String
        Dim oRow As C1.Win.C1FlexGrid.Row
        Dim e_credit_card_charge As Decimal = 0
        Dim type As String
        Dim description As String
        Dim caseid As String
        Dim patient_deductible_id As Integer
        Dim key As Integer
        Dim bPrepaidCredit As Boolean
        Dim lInsuranceId As Integer
        Dim PaymentDetailId As Integer
        Dim dr As SqlDataReader
        Dim ChargeInfo As ChargeInfo
        Dim insBalance As Decimal
        Dim PatPercent As Decimal
        Dim FixedBalance As Decimal
        Dim InsPercent As Decimal
        Dim InsDueAmt As Decimal
        Dim PatBalance As Decimal
        Dim PatDueAmt As Decimal
        Dim PatDeductibleAmt As Decimal
        Dim fixedDueAmt As Decimal
        Dim membership_id As Integer
        Dim nonStandardMembershipAmt As Decimal
        Dim misc_note As String
        Dim insTransId As String

        ' The text values that go into the SQL hold either a quoted literal or the bare word null,
        ' so they can be joined straight into a values list; print_note, for example, starts as
        ' 'Y' with its quotes.
        nonStandardMembershipAmt = 0.0
        description = ""
        invoiceNo = ""
        misc_note = ""
        Dim print_note As String = "'Y'"
        insTransId = ""
        ' membershipSavings and MembershipValueDiscount stay 0 here and fill the header's
        ' pat_payments and pat_balance columns; patientMembershipSql stays null unless
        ' patientMembershipBillId is positive.
        Dim membershipSavings As Decimal = 0.0
        Dim MembershipValueDiscount As Decimal = 0.0
        Dim patientMembershipSql As String = "null"
        Dim refund As String = "null"

        Dim updateVisitsLeftInDb As Boolean = False
        Dim updateNonStandardMembershipVisitsLeft As Boolean = False
        ' The list is cleared on each save, so ids gathered by an earlier save are not processed
        ' again; within this save it keeps each membership id from being counted twice.
        aNonStandardMembershipToUpdate.Clear()

        ' Validation comes before the hourglass and status window, so a rejected payment leaves
        ' nothing to undo and writes no rows.
        If Not ValidPayment() Then
            Exit Sub
        End If

        HourGlass(True)
        Dim sm As New StatusMessage
        sm.StartPosition = FormStartPosition.CenterScreen
        sm.Show()


        ' The reversal runs before any insert; the new rows get a fresh key rather than
        ' overwriting the old payment.
        If _EditingTransation Then
            ReverseOldPayment()
        End If


        ' Any failure in the insurance lookup is swallowed and lInsuranceId stays 0, which later
        ' stops deductible rows from being written because they need lInsuranceId > 0.
        If cmbCases.Items.Count > 0 And cmbCases.Text <> "" Then
            Try
                lInsuranceId = InsuranceId(Me.cmbCases.SelectedIndex)
            Catch oEx As Exception
            End Try
        End If

        key = GetKey("patient_payment", "payment_id")

        If _AppointmentId > 0 Then
            invoiceNo = _AppointmentId.ToString
        Else
            invoiceNo = "null"
        End If

        ' The header case_id is never null: it becomes 0 when there is no case and is forced to 0
        ' for membership payments. The deductible insert and the responsibility calls still use
        ' _CaseId itself.
        If _CaseId > 0 Then
            caseid = _CaseId.ToString
        Else
            caseid = "0"
        End If

        If MembershipPayment Then
            caseid = "0"
        End If

        ' With no fee profile text, _FeeProfileId keeps whatever value it already had.
        If cmbFeeProfile.Text <> "" Then
            _FeeProfileId = CType(cmbFeeProfile.SelectedValue, Integer)
        End If

        If txtMessage.Text <> "" Then
            misc_note = "'" & FixQuotesForSql(txtMessage.Text) & "'"
        Else
            misc_note = "null"
        End If

        If cbDoNotPrintNote.Checked Then
            print_note = "'N'"
        End If

        ' office_id stays 0 when no office is selected.
        Dim office_id As Integer
        If cmbOffice.Text <> "" Then
            office_id = CType(cmbOffice.SelectedValue, Integer)
        End If

        If bRefundTransaction Then
            refund = "'Y'"
        End If

        If patientMembershipBillId > 0 Then
            patientMembershipSql = patientMembershipBillId.ToString
        End If


        ' payment_dt is the first 10 characters of the "u" format, the yyyy-MM-dd part. tax_rate
        ' is stored as a percentage, so a _TaxRate of 0.075 is written as 7.5; row_version and
        ' calc_level are always 1.
        sql = "insert into patient_payment " & _
            "(payment_id, patient_id, appointment_id, fee_profile_id, case_id, payment_dt, " & _
            "tax_rate, create_employee_id, row_version, create_dt, misc_note, print_note, office_id, pat_payments,patient_membership_bill_id,pat_balance,refund, calc_level ) " & _
            "values (" & key.ToString & "," & _PatientId.ToString & "," & _
             invoiceNo & "," & _FeeProfileId.ToString & "," & caseid & "," & "'" & _
            dtpPaymentDt.Value.ToString("u").Substring(0, 10) & "', " & _
            (_TaxRate * 100).ToString & "," & gnEmployeeId.ToString & ", 1, dbo.offsetdate(" & gTimeOffset.ToString & ")," & misc_note & "," & _
            print_note & "," & office_id.ToString & "," & membershipSavings.ToString & "," & patientMembershipSql & "," & MembershipValueDiscount.ToString & "," & refund & ",1)"

        dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sql)


        ' Index counts every grid row, and the row at Index 0 is skipped.
        For Each oRow In Me.fgBilledCodes.Rows
            If Index > 0 Then
                ' Every amount is reset for each row, so a row without UserData is saved with
                ' zeros instead of the previous row's values.
                PatBalance = 0.0
                insBalance = 0.0
                PatDueAmt = 0.0
                InsDueAmt = 0.0
                InsPercent = 0.0
                PatPercent = 0.0
                PatDeductibleAmt = 0.0
                fixedDueAmt = 0.0
                FixedBalance = 0.0
                membership_id = 0

                updateNonStandardMembershipVisitsLeft = False
                ' Column 0 holds the cpt code id. Only rows with a positive id or -1 are saved;
                ' all other rows are skipped entirely, including the quantity decrease.
                If oRow.Item(0) > 0 Or oRow.Item(0) = -1 Then

                    description = "null"
                    If Not oRow.UserData Is Nothing Then

                        ChargeInfo = CType(oRow.UserData, ChargeInfo)

                        PatBalance = ChargeInfo.PatBalance
                        insBalance = ChargeInfo.InsBalance
                        InsDueAmt = ChargeInfo.InsDueAmt
                        PatDueAmt = ChargeInfo.PatDueAmt
                        InsPercent = ChargeInfo.InsPercent
                        PatPercent = ChargeInfo.PatPercent
                        PatDeductibleAmt = ChargeInfo.PatDeductible
                        fixedDueAmt = ChargeInfo.FixedDueAmt
                        FixedBalance = ChargeInfo.FixedBalance
                    End If

                    ' For membership payments, column 3 text becomes the description. With
                    ' TreatMembershipAsPrepay, columns 5 and 7 are zeroed in the grid itself, so
                    ' the detail row and the receipt built later from the grid both show 0.
                    If MembershipPayment Then
                        description = "'" + FixQuotesForSql(Convert.ToString(oRow.Item(3))) + "'"
                        If TreatMembershipAsPrepay Then
                            oRow.Item(5) = 0
                            oRow.Item(7) = 0
                            PatBalance = 0.0
                        End If
                    End If

                    Dim i As Integer


                    ' The first row for a membership id that passes ContainsMembershipId with its
                    ' units from column 4 adds the id and sets the flag; later rows with the same
                    ' id find it already listed and leave the flag False.
                    If oRow("patient_membership_id") > 0 Then
                        membership_id = oRow("patient_membership_id")
                        i = oRow.Item(4)
                        If ContainsMembershipId(membership_id, i) > 0 Then
                            If Not aNonStandardMembershipToUpdate.Contains(membership_id) Then
                                aNonStandardMembershipToUpdate.Add(membership_id)
                                updateNonStandardMembershipVisitsLeft = True
                            End If
                        End If
                    End If

                    ' A membership_plan row that did not claim a non-standard membership update
                    ' requests one UpdateVisitsLeft call after all rows are saved.
                    If oRow.Item("membership_plan") = "Y" And Not updateNonStandardMembershipVisitsLeft Then
                        updateVisitsLeftInDb = True
                    End If
                    ' Refunds make positive amounts negative in the grid, so 40 becomes -40 and a
                    ' value already negative is kept. Balances, dues and the deductible are
                    ' zeroed, but the percentages and fixed amounts are kept.
                    If bRefundTransaction Then
                        If oRow.Item(5) > 0 Then
                            oRow.Item(5) *= -1
                        End If
                        If oRow.Item(7) > 0 Then
                            oRow.Item(7) *= -1
                        End If
                        PatBalance = 0.0
                        insBalance = 0.0
                        InsDueAmt = 0.0
                        PatDueAmt = 0.0
                        PatDeductibleAmt = 0.0
                    End If

                    ' Values come from grid columns: 0 is the cpt code, 4 the units, 5 amt, 7
                    ' total_amt and 12 purchase_price. clerk_id is the employee id as text and
                    ' receipt_no is '0'.
                    sql = "insert into patient_payment_detail (payment_id, cpt_code_id, units, amt, total_amt, " & _
                            "description, create_employee_id, row_version, create_dt, clerk_id, receipt_no, purchase_price,pat_balance,ins_balance,pat_due_amt,ins_due_amt,pat_percent,ins_percent,fixed_due_amt,fixed_balance,orig_ins_due_amt, patient_membership_id ) " & _
                            "values (" & key.ToString & ", " & oRow(0).ToString & "," & oRow.Item(4).ToString & ", " & oRow.Item(5).ToString & "," & oRow.Item(7).ToString & ", " & _
                            description & ", " & gnEmployeeId.ToString & ", 1, dbo.offsetdate(" & gTimeOffset.ToString & "), '" & gnEmployeeId.ToString & "', '0', " & oRow(12).ToString

                    sql &= "," & PatBalance.ToString & "," & insBalance.ToString & "," & PatDueAmt.ToString & "," & InsDueAmt.ToString
                    sql &= "," & PatPercent.ToString & "," & InsPercent.ToString & "," & fixedDueAmt.ToString & "," & FixedBalance.ToString

                    ' orig_ins_due_amt starts equal to ins_due_amt.
                    sql &= "," & InsDueAmt.ToString

                    sql &= "," & membership_id.ToString & ")"

                    dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sql)

                    ' @@identity, read straight after the detail insert, gives the detail_id that
                    ' links the deductible to its charge row; deductible_amt and
                    ' orig_deductible_amt both start at the same amount.
                    If PatDeductibleAmt > 0 And lInsuranceId > 0 Then
                        PaymentDetailId = 0
                        sql = "select cast(@@identity as int)"
                        dr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sql)
                        If dr.Read Then
                            PaymentDetailId = intNullToEmpty(dr(0))
                        End If
                        dr.Close()

                        patient_deductible_id = GetKey("patient_deductibles", "deductible_id")
                        sql = "insert into patient_deductibles " & _
                            "(deductible_id, patient_id, case_id, insurance_id, payment_id, detail_id, transaction_date, deductible_amt, orig_deductible_amt, create_employee_id, row_version, create_dt ) " & _
                            "values (" & patient_deductible_id.ToString & "," & Me._PatientId.ToString & "," & Me._CaseId.ToString & "," & lInsuranceId.ToString & "," & _
                            key.ToString & ", " & PaymentDetailId.ToString & ",'" & Me.dtpPaymentDt.Value.ToString("u").Substring(0, 10) & "'," & PatDeductibleAmt.ToString & ", " & PatDeductibleAmt.ToString & ", "
                        sql &= gnEmployeeId.ToString & ", 1, getdate() " & _
                            ")"

                        dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sql)
                    End If

                    ' A refund zeroes PatDeductibleAmt, so no deductible insert ran before this
                    ' point and @@identity still refers to this row's detail insert. The update
                    ' then sets the patient due and paid amounts to the negated total.
                    If bRefundTransaction Then
                        PaymentDetailId = 0
                        sql = "select cast(@@identity as int)"
                        dr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sql)
                        If dr.Read Then
                            PaymentDetailId = intNullToEmpty(dr(0))
                        End If
                        dr.Close()
                        sql = "update patient_payment_detail set pat_due_amt = total_amt, pat_payments = total_amt where payment_id = " & _
                            key.ToString & " and detail_id = " & PaymentDetailId.ToString
                        dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sql)
                    End If

                    ' The quantity is decreased for every saved row, refunds and -1 rows included.
                    DecreaseItemQty(CInt(oRow(0).ToString), CInt(oRow("colUnits")))
                End If
            End If

            Index += 1
        Next

        Index = 0
        ' A payment row is saved only when its amount in column 1 is nonzero and column 0 has a
        ' value; the row at Index 0 is skipped here as well.
        For Each oRow In Me.fgPayments.Rows
            If Index > 0 Then
                PaymentDetailId = 0
                bPrepaidCredit = False

                If oRow(1) <> 0 And Not (oRow(0) = Nothing) Then
                    ' When editing a credit card payment, a row that already has a DetailId is
                    ' copied from the old payment's detail row under the new key, which keeps its
                    ' account, transaction and approval values; _PaymentId still holds the old id
                    ' at this point.
                    If Me.EditingCreditCardPayment And oRow("DetailId") <> Nothing Then
                        sql = "insert into patient_payment_detail " & _
        "(payment_id, cpt_code_id, units, amt, description, create_employee_id, row_version, create_dt, account_no, transaction_id, approval_code, clerk_id, receipt_no, transaction_date, check_number, ins_resp_type) "
                        sql &= "select " & key.ToString & ", cpt_code_id, units, amt, description, create_employee_id, row_version, create_dt, account_no, transaction_id, approval_code, clerk_id, receipt_no, transaction_date, check_number, ins_resp_type "
                        sql &= "from patient_payment_detail "
                        sql &= "where payment_id = " & Me._PaymentId.ToString & " and detail_id = " & oRow("DetailId").ToString
                    Else
                        ' UserData, when present, is saved quoted as ins_resp_type; otherwise the
                        ' column gets null.
                        insTransId = "null"
                        If Not oRow.UserData Is Nothing Then
                            insTransId = "'" & FixQuotesForSql(oRow.UserData.ToString) & "'"
                        End If

                        ' Any type text containing "#" is stored as plain "Check"; the number
                        ' itself goes to check_number from the checknumber column.
                        type = oRow(0).ToString
                        If type.Contains("#") Then
                            type = "Check"
                        End If

                        If bRefundTransaction Then
                            If oRow(1) > 0 Then
                                oRow(1) *= -1
                            End If
                        End If

                        sql = "insert into patient_payment_detail (payment_id, cpt_code_id, units, amt, " & _
                    "description, create_employee_id, row_version, create_dt, account_no, transaction_id, approval_code, clerk_id, receipt_no, transaction_date, check_number, ins_resp_type) " & _
                    "values (" & key.ToString & ", 0, 0, " & oRow(1).ToString & ",'" & FixQuotesForSql(type) & "', "
                        ' cpt_code_id and units are 0 on payment rows. transaction_date is today's
                        ' date at midnight, taken from the first 19 characters of the "u" format,
                        ' not the form's payment date.
                        sql = sql + gnEmployeeId.ToString + ", 1, dbo.offsetdate(" + gTimeOffset.ToString + "), '" + _
                    FixQuotesForSql(Convert.ToString(oRow("colAccount"))) + "' , '" + FixQuotesForSql(Convert.ToString(oRow("colTransactionId"))) + "', '" + FixQuotesForSql(Convert.ToString(oRow("colApprovalCode"))) + "', '" + gnEmployeeId.ToString + "', '" + _
                    FixQuotesForSql(Convert.ToString(Me.receiptNo)) + "', '" + Date.Today.ToString("u").Substring(0, 19) + "','" + FixQuotesForSql(Convert.ToString(oRow("checknumber"))) + "'," + insTransId + ")"

                    End If
                    dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sql)

                    ' @@identity supplies the id of the detail row just written by either branch,
                    ' so the amount can be applied against that row.
                    sql = "select cast(@@identity as int)"
                    dr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sql)
                    If dr.Read Then
                        PaymentDetailId = intNullToEmpty(dr(0))
                    End If
                    dr.Close()

                    If type = "Prepaid Credit" Then
                        bPrepaidCredit = True
                    End If

                    ' The grid amount is passed as read at this point, so refunds pass a negative
                    ' value.
                    ApplyPatientPaymentToPatientResponsibility(Me._PatientId, Me._CaseId, key, PaymentDetailId, Me.dtpPaymentDt.Value, CType(oRow(1), Decimal), bPrepaidCredit)

                End If
            End If

            Index += 1
        Next

        ' A final call with key, detail id and amount all 0 follows the per-row calls.
        ' bPrepaidCredit holds the flag from the last grid row, which is False when that row was
        ' not saved.
        ApplyPatientPaymentToPatientResponsibility(_PatientId, _CaseId, 0, 0, dtpPaymentDt.Value, 0.0, bPrepaidCredit)

        ' Claim payments are moved from the old id to the new key, so this must run before
        ' _PaymentId is overwritten just below.
        If _EditingTransation And ClaimGenerated = "Y" Then
            sql = "update patient_claims_payments set payment_id = " & key.ToString & " where payment_id = " & Me._PaymentId.ToString
            dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sql)
        End If

        ' From here _PaymentId is the new key, and the receipt and signature controls use it.
        _PaymentId = key
        btnPrintReceipt.Enabled = True
        pbPostSign.Enabled = True

        DisableSaveButton()

        ' UpdateVisitsLeft runs at most once per save, while the non-standard update always runs
        ' and works from the list gathered above.
        If updateVisitsLeftInDb Then
            Me.UpdateVisitsLeft()
        End If


        Me.UpdateNonStandardMembershipVisitsLeft()

        ' With an appointment, only that appointment is linked. Otherwise, if the setting is on,
        ' every unlinked appointment of this patient and case whose start falls between the
        ' payment date and the next day is linked; the range is inclusive, so a start exactly at
        ' the next midnight also matches.
        If _AppointmentId > 0 Then
            sql = "update appointments set payment_id = " & key.ToString & " where appointment_id = " & _AppointmentId.ToString
            dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sql)
        ElseIf gAutoUpdateAppointmentPaymentId Then
            sql = "update appointments set payment_id = " & key.ToString & " where patient_id = " & _
                _PatientId.ToString & " and case_id = " & Me._CaseId.ToString & " and payment_id is null " & _
                " and start_dt between '" & dtpPaymentDt.Value.ToString("u").Substring(0, 10) & "' and '" & _
                Me.dtpPaymentDt.Value.AddDays(1).ToString("u").Substring(0, 10) & "' "
            dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sql)
        End If

        Console.WriteLine("create report viewer SAVE()---- " & Date.Now().ToString("hh:mm:ss.fff"))
        ' This viewer reads the grids after the refund and prepay changes above; when receipts are
        ' shown on payment it is replaced by one built from _PaymentId alone.
        Dim oReportViewer As New ReportViewer(SchedulerShared.ReportViewer.ReportType.Receipt, _PatientId, Me._PaymentId, 0, Me.dtpPaymentDt.Value.ToShortDateString, Nothing, _CaseId, fgBilledCodes, _
            fgPayments, txtSubTotal.Value, txtPayment1.Value, txtTotalDue.Value, Me._TaxRate, CType(txtTaxes.Value, Double), _
            txtOutstanding.Value, _account, Nothing)

        Console.WriteLine("before viewer show SAVE()---- " & Date.Now().ToString("hh:mm:ss.fff"))

        ' The next membership bill is generated only for new membership payments, never for edits.
        If MembershipPayment And Not _EditingTransation Then
            UpdateAndGenerateMembershipNextBill()
        End If

        If gShowReceiptOnPayment Then
            If gShowPaymentReceiptOnly Then
                oReportViewer = New ReportViewer(Me._PaymentId, True)
            Else
                oReportViewer = New ReportViewer(Me._PaymentId)
            End If

            ' Membership receipts open modally, so Populate and the later steps wait until the
            ' receipt is closed; other receipts open without blocking, inside the tab.
            If MembershipPayment Then
                oReportViewer.StartPosition = FormStartPosition.CenterScreen
                oReportViewer.ShowDialog()
            Else
                CenterWindowInTab(oReportViewer)
                oReportViewer.Show()
            End If


        End If

        ' Populate is raised before the cursor and status window are restored, and
        ' TransactionComplete is set last.
        RaiseEvent Populate()

        HourGlass(False)
        sm.Close()
        TransactionComplete = True
    End Sub

End Class
