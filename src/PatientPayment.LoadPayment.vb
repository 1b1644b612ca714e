' Loads a saved patient payment into the form's two FlexGrids, resets the form for a new entry,
' reverses a saved payment that is being edited, and walks the payments grid to lock, total, clear
' or void card rows. LoadPatientDetails fills the patient name, loads cases and then calls
' LoadDefaults, which empties both grids and adds one blank row to each. LoadPayment reads the
' header and the detail lines in detail_id order, routes each line to fgBilledCodes or fgPayments,
' and then recalculates totals. The _AppointmentId and aPatientMembershipIdsToReverse values it
' sets are what ReverseOldPayment uses, so LoadPayment must run before a reversal. Card rows are
' recognised by colResult being "SUCCESS".
Imports System.Data
Imports System.Data.SqlClient
Imports melralin.solutions.swdbhelper
Imports melralin.solutions.globals.swglobals
Imports System.Runtime.InteropServices
Imports System.Text
Imports C1.Win.C1FlexGrid

Partial Public Class PatientPayment
    Inherits swfrmStandardSave.swfrmStandardSave

#Region "Declarations"
#Region "Properties"

    'Membership*********************


#End Region
#End Region

#Region "X-Charge"
    ''' <summary>
    ''' Makes every row whose colResult is "SUCCESS" read-only. Only the first such row reached
    ''' while _AmountApproved is set gets that amount written into colAmount, because the field is
    ''' reset right after, so at most one row per call takes the approved amount.
    ''' </summary>
    Private Sub LockRows()
        Dim oRow As Row

        For Each oRow In fgPayments.Rows
            If oRow("colResult") = "SUCCESS" Then
                oRow.AllowEditing = False

                If _AmountApproved <> Nothing Then
                    oRow("colAmount") = _AmountApproved
                    _AmountApproved = Nothing
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Adds colAmount of each successful row onto amountPaidCard without zeroing it first, so
    ''' calling this twice counts the same rows twice unless the caller resets amountPaidCard.
    ''' </summary>
    Private Sub AddCardAmmounts()
        Dim oRow As Row

        For Each oRow In fgPayments.Rows
            If oRow("colResult") = "SUCCESS" Then
                amountPaidCard = amountPaidCard + oRow("colAmount")
            End If
        Next
    End Sub
    ''' <summary>
    ''' Row 0 is the header row, so every data row has its card columns blanked while the row count
    ''' and other columns stay as they are.
    ''' </summary>
    Private Sub ClearRows()
        Dim oRow As Row

        For Each oRow In fgPayments.Rows
            If oRow.Index <> 0 Then
                oRow("colTransactionId") = Nothing
                oRow("colDescription") = Nothing
                oRow("colAmount") = Nothing
                oRow("colResult") = Nothing
                oRow("colApprovalCode") = Nothing
                oRow("colAccount") = Nothing
            End If
        Next
    End Sub

    ''' <summary>
    ''' A successful DEBIT row is sent as a Return of its own amount, tied to receiptNo and the
    ''' clerk, but only while gXChargeEnabled is True; every other successful row, including DEBIT
    ''' when that flag is off, is sent as a Void of its colTransactionId. Rows that are not
    ''' "SUCCESS" are skipped.
    ''' </summary>
    Private Sub VoidCard()
        Dim oRow As Row
        Dim Result As StringBuilder
        Dim sCommand As String
        Dim sCommandVoid As String
        For Each oRow In fgPayments.Rows
            If oRow("colResult") = "SUCCESS" Then
                If oRow("colDescription") = "DEBIT" And gXChargeEnabled = True Then
                    sCommand = "/TRANSACTIONTYPE:Return /LOCKTRANTYPE /AMOUNT:" + oRow("colAmount").ToString() + " /LOCKAMOUNT /RECEIPT:" + receiptNo + " /LOCKRECEIPT /CLERK:" + gnEmployeeId.ToString() + " /LOCKCLERK /XCTRANSACTIONID:" _
                            + oRow("colTransactionId") + " /LOCKXCTRANSACTIONID /STAYONTOP /SMARTAUTOPROCESS /AUTOCLOSE /HIDEMAINWINDOW /HIDEMAINMENU /SMALLWINDOW /TOOLBAREXITBUTTON /EXITWITHESCAPEKEY /USERID:" + XUserId + " /PASSWORD:" + XPassword
                    Result = New StringBuilder(2000)
                    XC_eXpressLink(Me.Handle, sCommand, Result)

                Else

                    Result = New StringBuilder(2000)
                    sCommandVoid = "/TRANSACTIONTYPE:Void /LOCKTRANTYPE /XCTRANSACTIONID:" + oRow("colTransactionId") + " /LOCKXCTRANSACTIONID /AUTOPROCESS /AUTOCLOSE /HIDEMAINWINDOW /USERID:" + XUserId + " /PASSWORD:" + XPassword + " /NORESULTDIALOG"
                    XC_eXpressLink(Me.Handle, sCommandVoid, Result)

                End If

            End If

        Next
        ' Clearing the approved amount here keeps a later LockRows call from writing a stale value
        ' into a row.
        _AmountApproved = Nothing
    End Sub
#End Region

#Region "Patient"
    ''' <summary>
    ''' Origin 1 makes the name read-only and disables patient search, yet search is re-enabled when
    ''' the patient is gnMiscPatientId.
    ''' </summary>
    Private Sub LoadPatientDetails(ByVal Origin As Integer)

        Dim sSql As String
        Dim dbReader As SqlDataReader


        sSql = "select first_name, last_name  "
        sSql &= " from patient "
        sSql &= " where patient_id = " & _PatientId.ToString

        dbReader = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSql)

        ' With no matching patient row the name box keeps whatever text it already had.
        If dbReader.Read = True Then
            txtPatientName.Text = sNullToEmpty(dbReader.Item("first_name")) & " " & sNullToEmpty(dbReader.Item("last_name"))
        End If
        ' The reader is closed before loadCases and LoadDefaults run; a SqlConnection allows only
        ' one open reader unless multiple active result sets are enabled.
        dbReader.Close()
        loadCases()
        ' LoadDefaults wipes both grids, so anything already in them is lost on this path.
        LoadDefaults()

        If Origin = 1 Then
            txtPatientName.ReadOnly = True
            txtPatientName.ForeColor = Color.White
            pbPatientSearch.Enabled = False
            If _PatientId = gnMiscPatientId Then
                pbPatientSearch.Enabled = True
            End If

            If _PaymentId > 0 Then

            End If

        End If
    End Sub
#End Region

#Region "Payment"

    ''' <summary>
    ''' Rebuilds the form from a stored payment: header fields first, then one grid row per detail
    ''' line, then totals.
    ''' </summary>
    Private Sub LoadPayment()
        Dim dbReader As SqlDataReader
        Dim sSql As String

        Dim brow As Row
        Dim pchg As ChargeInfo

        txtPayment1.Value = 0

        sSql = "select appointment_id, fee_profile_id, payment_dt, case_id, tax_rate, office_id, misc_note, print_note, membership_payment, patient_membership_bill_id "
        sSql &= " from patient_payment "
        sSql &= " where payment_id = " & _PaymentId.ToString

        dbReader = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSql)

        If dbReader.Read Then
            _AppointmentId = intNullToEmpty(dbReader.Item("appointment_id"))
            _FeeProfileId = intNullToEmpty(dbReader.Item("fee_profile_id"))
            _CaseId = intNullToEmpty(dbReader.Item("case_id"))
            _PaymentDt = dtNullToEmpty(dbReader.Item("payment_dt"))
            ' tax_rate is stored as a percentage and kept as a fraction, so 7.5 becomes 0.075; a
            ' null rate gives 0.
            _TaxRate = CDec(decNullToZero(dbReader.Item("tax_rate")) * 0.01)
            _PaymentOfficeId = intNullToEmpty(dbReader.Item("office_id"))
            txtMessage.Text = sNullToEmpty(dbReader.Item("misc_note"))
            ' Only "N" changes the checkbox, and only "Y" changes MembershipPayment; any other
            ' value leaves the current state as it is rather than clearing it.
            If sNullToEmpty(dbReader.Item("print_note")) = "N" Then
                cbDoNotPrintNote.Checked = True
            End If

            If sNullToEmpty(dbReader.Item("membership_payment")) = "Y" Then
                MembershipPayment = True
            End If

            patientMembershipBillId = intNullToEmpty(dbReader.Item("patient_membership_bill_id"))
        End If
        dbReader.Close()

        cmbFeeProfile.SelectedValue = _FeeProfileId

        ' RemoveRange(1, Count - 1) keeps the header row 0 and drops every data row; with only the
        ' header present the count is 0 and nothing is removed.
        fgBilledCodes.Rows.RemoveRange(1, fgBilledCodes.Rows.Count - 1)
        fgPayments.Rows.RemoveRange(1, fgPayments.Rows.Count - 1)

        'get detail
        sSql = " SELECT a.units, a.amt, a.cpt_code_id, b.cpt_code, b.alternate_code, b.description, b.taxable, a.description AS payment_description, a.total_amt, a.purchase_price, "
        sSql &= " a.check_number, b.type, b.file_to_insurance, d.patient_copay, a.pat_balance, a.ins_balance, a.ins_percent, a.pat_percent, a.pat_due_amt, a.ins_due_amt, "
        sSql &= " a.fixed_due_amt, a.fixed_balance, a.ins_resp_type, a.patient_membership_id, a.detail_id, a.approval_code "
        sSql &= " FROM patient_payment_detail AS a "
        sSql &= " INNER JOIN patient_payment c ON a.payment_id = c.payment_id "
        sSql &= " LEFT OUTER JOIN cpt_codes b ON a.cpt_code_id = b.cpt_code_id "
        ' The outer joins keep detail lines that have no CPT code or no fee-profile price, leaving
        ' type, taxable and patient_copay null for them.
        sSql &= " LEFT OUTER JOIN fee_profiles_cpt_amt d ON c.fee_profile_id = d.fee_profile_id AND a.cpt_code_id = d.cpt_code_id "
        sSql &= " WHERE c.payment_id = " & _PaymentId.ToString
        sSql &= " ORDER BY a.detail_id "

        dbReader = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSql)
        While dbReader.Read
            ' A cpt_code_id of -1 is a line with no code: its text comes from the detail's own
            ' description and its balances, percentages and due amounts are restored into the
            ' ChargeInfo.
            If intNullToEmpty(dbReader.Item("cpt_code_id")) = -1 Then
                brow = fgBilledCodes.Rows.Add
                pchg = New ChargeInfo
                pchg.ChargeType = sNullToEmpty(dbReader.Item("type"))
                pchg.FileToInsurance = sNullToEmpty(dbReader.Item("file_to_insurance"))
                ' decNullToNegativeOne passes -1 to GetPatientCopay when no fee-profile row
                ' matched.
                pchg.PatientCopay = GetPatientCopay(intNullToEmpty(dbReader.Item("cpt_code_id")), decNullToNegativeOne(dbReader.Item("patient_copay")))
                pchg.PatBalance = decNullToZero(dbReader.Item("pat_balance"))
                pchg.InsBalance = decNullToZero(dbReader.Item("ins_balance"))
                pchg.InsPercent = decNullToZero(dbReader.Item("ins_percent"))
                pchg.PatPercent = decNullToZero(dbReader.Item("pat_percent"))
                pchg.PatDueAmt = decNullToZero(dbReader.Item("pat_due_amt"))
                pchg.InsDueAmt = decNullToZero(dbReader.Item("ins_due_amt"))
                pchg.FixedDueAmt = decNullToZero(dbReader.Item("fixed_due_amt"))
                pchg.FixedBalance = decNullToZero(dbReader.Item("fixed_balance"))

                fgBilledCodes.Rows(brow.Index).UserData = pchg

                fgBilledCodes.Item(brow.Index, 0) = intNullToEmpty(dbReader.Item("cpt_code_id"))
                fgBilledCodes.Item(brow.Index, 3) = sNullToEmpty(dbReader.Item("payment_description"))

                fgBilledCodes.Item(brow.Index, 4) = intNullToEmpty(dbReader.Item("units"))
                fgBilledCodes.Item(brow.Index, 5) = decNullToZero(dbReader.Item("amt"))
                fgBilledCodes.Item(brow.Index, 6) = sNullToEmpty(dbReader.Item("taxable"))

                fgBilledCodes.Item(brow.Index, 7) = decNullToZero(dbReader.Item("total_amt"))
                fgBilledCodes.Item(brow.Index, 12) = decNullToZero(dbReader.Item("purchase_price"))

                ' When editing a membership payment the line is forced to 1 unit and marked, and
                ' an extra empty row is appended after it.
                If _EditingTransation = True And MembershipPayment = True Then
                    fgBilledCodes.Item(brow.Index, 4) = 1
                    fgBilledCodes.Item(brow.Index, "mark") = True
                    fgBilledCodes.Rows.Add()
                End If
            End If
            ' Lines with a positive code take code, alternate code and description from cpt_codes;
            ' unlike the -1 case, only type, filing flag and copay go into the ChargeInfo.
            If intNullToEmpty(dbReader.Item("cpt_code_id")) > 0 Then
                brow = fgBilledCodes.Rows.Add
                pchg = New ChargeInfo
                pchg.ChargeType = sNullToEmpty(dbReader.Item("type"))
                pchg.FileToInsurance = sNullToEmpty(dbReader.Item("file_to_insurance"))
                pchg.PatientCopay = GetPatientCopay(intNullToEmpty(dbReader.Item("cpt_code_id")), decNullToNegativeOne(dbReader.Item("patient_copay")))

                fgBilledCodes.Rows(brow.Index).UserData = pchg

                fgBilledCodes.Item(brow.Index, 0) = intNullToEmpty(dbReader.Item("cpt_code_id"))
                fgBilledCodes.Item(brow.Index, 1) = sNullToEmpty(dbReader.Item("cpt_code"))
                fgBilledCodes.Item(brow.Index, 2) = sNullToEmpty(dbReader.Item("alternate_code"))
                fgBilledCodes.Item(brow.Index, 3) = sNullToEmpty(dbReader.Item("description"))

                fgBilledCodes.Item(brow.Index, 4) = intNullToEmpty(dbReader.Item("units"))
                fgBilledCodes.Item(brow.Index, 5) = decNullToZero(dbReader.Item("amt"))
                fgBilledCodes.Item(brow.Index, 6) = sNullToEmpty(dbReader.Item("taxable"))

                fgBilledCodes.Item(brow.Index, 7) = decNullToZero(dbReader.Item("total_amt"))
                fgBilledCodes.Item(brow.Index, 12) = decNullToZero(dbReader.Item("purchase_price"))

                'membership
                fgBilledCodes.Item(brow.Index, "mark") = True

                If intNullToEmpty(dbReader.Item("patient_membership_id")) > 0 Then
                    fgBilledCodes.Item(brow.Index, "patient_membership_id") = intNullToEmpty(dbReader.Item("patient_membership_id"))

                    ' The Contains check keeps each membership id once, so its visits are reversed
                    ' once even when several lines share it.
                    If Not aPatientMembershipIdsToReverse.Contains(intNullToEmpty(dbReader.Item("patient_membership_id"))) Then
                        aPatientMembershipIdsToReverse.Add(intNullToEmpty(dbReader.Item("patient_membership_id")))
                    End If
                End If


            ElseIf intNullToEmpty(dbReader.Item("cpt_code_id")) <> -1 Then
                'Payment
                Dim prow As Row

                prow = fgPayments.Rows.Add
                prow.Item(0) = sNullToEmpty(dbReader.Item("payment_description")) + IIf((sNullToEmpty(dbReader.Item("check_number")) <> "" And sNullToEmpty(dbReader.Item("payment_description")) = "Check"), " #" & sNullToEmpty(dbReader.Item("check_number")), "")

                prow.Item(1) = decNullToZero(dbReader.Item("amt"))
                prow("checknumber") = sNullToEmpty(dbReader.Item("check_number"))

                ' A non-empty ins_resp_type is kept in the row's UserData and the amount cell gets
                ' the "Copay" style.
                If sNullToEmpty(dbReader.Item("ins_resp_type")) <> "" Then
                    prow.UserData = sNullToEmpty(dbReader.Item("ins_resp_type"))
                    fgPayments.SetCellStyle(prow.Index, 1, fgPayments.Styles("Copay"))
                End If
                prow("DetailId") = intNullToEmpty(dbReader.Item("detail_id"))
                prow("colApprovalCode") = sNullToEmpty(dbReader.Item("approval_code"))

                ' When editing with all three flags on, lines that carry an approval code are made
                ' read-only so a card-approved amount cannot be changed in the grid.
                If gXChargeEnabled = True And gSecurityAllowEditTransactionsAlways = True And _EditingTransation = True Then
                    If sNullToEmpty(dbReader.Item("approval_code")) <> "" Then
                        prow.AllowEditing = False
                    End If
                End If

            End If
        End While
        dbReader.Close()

        ' Totals are computed only after the reader is closed and both grids are filled.
        CalculateTotals()

        ' The office combo is set only when multi-office mode is off and the stored office id is
        ' positive.
        If gEnableMultiOffice Then Return
        If _PaymentOfficeId > 0 Then cmbOffice.SelectedValue = _PaymentOfficeId
    End Sub

    ''' <summary>
    ''' Leaves each grid with the header row plus one blank entry row.
    ''' </summary>
    Private Sub LoadDefaults()
        fgBilledCodes.Rows.RemoveRange(1, fgBilledCodes.Rows.Count - 1)
        fgPayments.Rows.RemoveRange(1, fgPayments.Rows.Count - 1)

        AddBlankRowToCharges()
        AddBlankRowToPayments()
    End Sub

    ''' <summary>
    ''' Runs only while editing; it marks the payment reversed with a date offset by gTimeOffset,
    ''' unlinks the appointment, deletes its deductibles and then calls the helper reversals, each
    ''' as a separate statement with no shared transaction.
    ''' </summary>
    Public Sub ReverseOldPayment()
        'Membership*********************
        Dim Y As Integer
        '*******************************

        Dim sSql As String
        ' nPaymentId is a String filled from the integer _PaymentId, so it can be concatenated
        ' straight into the SQL text.
        Dim nPaymentId As String
        Dim sPaymentId As String
        Dim nAppointmentId As Integer
        If _EditingTransation = True Then
            nPaymentId = _PaymentId
            sPaymentId = ""
            nAppointmentId = _AppointmentId

            Try
                ' The patient_id condition limits the update to a payment belonging to the form's
                ' patient.
                sSql = "update patient_payment set reversed = 'Y', reversal_dt = dbo.offsetdate(" & gTimeOffset.ToString & ") " _
                        & "where patient_id = " & _PatientId.ToString & " and payment_id = " & nPaymentId & " "
                dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSql)

                ' Setting payment_id to null unlinks the appointment loaded by LoadPayment from
                ' this payment.
                sSql = "update appointments set payment_id=null where appointment_id = " & nAppointmentId.ToString
                dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSql)

                sSql = "delete from  patient_deductibles where patient_id = " & _PatientId.ToString & " and payment_id = " & nPaymentId
                dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSql)

                ' Any exception in these steps is passed on to the caller. Steps that ran before it
                ' stay applied.
                ReversePatientPayment(_PatientId, _PaymentId)

                'Membership
                If aPatientMembershipIdsToReverse.Count > 0 Then
                    ' Y starts at the Integer default of 0 and steps through each collected
                    ' membership id in list order.
                    Do While Y < aPatientMembershipIdsToReverse.Count
                        ReverseNonStandardMembershipVisitsLeft(aPatientMembershipIdsToReverse(Y))
                        Y = Y + 1
                    Loop
                End If
                ' Inventory is reversed last, so it is skipped whenever any earlier step throws.
                ReversePaymentInventory(_PaymentId)
            Catch ex As Exception
                ' A bare Throw passes the original exception and stack trace on to the caller
                ' unchanged.
                Throw
            End Try

        End If
    End Sub
#End Region

End Class
