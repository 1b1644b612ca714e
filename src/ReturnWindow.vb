' Lets staff return inventory items sold on an earlier payment and refund the patient. The
' constructor loads that payment's item lines into fgBilledCodes, along with the tax rate and the
' card client login. The user marks items and enters refund rows in fgPayments, and each grid edit
' reruns CalculateTotals to update the subtotal, tax, total and outstanding boxes. Saving is split
' between ValidateForm, which needs a marked item and a confirmation, and SaveComplete, which
' sends card rows through the XCClient.dll calls, tallies the other methods, calls SavePayment to
' write a new payment, and flags the original lines as returned. The card dialogs call back into
' void, AdjustPayment, AlternatePayment and ForceTransaction, which share the Force and
' _AmountApproved fields with SaveComplete.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports SchedulerShared
Imports melralin.solutions.globals
Imports melralin.solutions.swDBHelper
Imports System.Xml

Public Class ReturnWindow

#Region "XCharge"
    ''' <summary>
    ''' Raised after a return is saved, by both SavePayment and SaveComplete, so a listening window
    ''' can reload its data.
    ''' </summary>
    Public Event Populate()
    ''' <summary>
    ''' Calls into the card client library. The window handle is passed so its dialogs attach to
    ''' this form, Parameters is the slash-option command line, and Result is a caller-allocated
    ''' buffer that comes back holding the XML that SaveComplete parses. Every caller here sizes
    ''' that buffer to 2000 characters.
    ''' </summary>
    Declare Sub XC_eXpressLink Lib "XCClient.dll" (ByVal hHandle As IntPtr, ByVal Parameters As String, ByVal Result As System.Text.StringBuilder)
    Declare Sub XC_Setup Lib "XCClient.dll" (ByVal hHandle As IntPtr)
#End Region

#Region "Local Variables"
    ''' <summary>
    ''' Id of the payment being shown. It starts as the sale whose items are being returned, and
    ''' SavePayment replaces it with the key of the new return payment.
    ''' </summary>
    Private _paymentId As Integer
    ''' <summary>
    ''' Tax as a fraction: a stored tax_rate of 8 becomes 0.08. SavePayment multiplies it by 100 to
    ''' write it back as a percent.
    ''' </summary>
    Private _TaxRate As Decimal
    Private _InsurCopay As Decimal
    Private plan_fee As Decimal
    Private XUserId As String
    Private XPassword As String
    ''' <summary>
    ''' Receipt number for the current save. It is built in SaveComplete, reused by SavePayment for
    ''' refund rows and used by VoidCard when reversing charges, so all three refer to the same
    ''' receipt.
    ''' </summary>
    Private receiptNo As String = ""
    Private _patientId As String
    Private visits_left As Integer
    ''' <summary>
    ''' Passed unchanged to the receipt report viewer built in SavePayment.
    ''' </summary>
    Private _account As New ArrayList
    Private patient_membership_id As Integer
    Private _FeeProfileId As Integer
    ''' <summary>
    ''' Set to True only as the last step of SavePayment, so SaveComplete can tell whether the
    ''' insert path ran to its end before it marks the original lines as returned.
    ''' </summary>
    Private TransactionComplete As Boolean = False
    ''' <summary>
    ''' Gates UpdateVisitsLeft; while False, no membership row is touched.
    ''' </summary>
    Private usingMembership As Boolean = False
    ''' <summary>
    ''' Running total of successful card rows, filled by AddCardAmmounts. SaveComplete resets it to
    ''' 0 right after use so a later save does not add the same rows twice.
    ''' </summary>
    Private amountPaidCard As Decimal = 0
    ''' <summary>
    ''' Amount the card client approved when it was less than the row asked for, kept as the
    ''' client's text. LockRows writes it into one row and clears it; VoidCard and AdjustPayment
    ''' also clear it.
    ''' </summary>
    Private _AmountApproved As String = Nothing
    ''' <summary>
    ''' Set by ForceTransaction when the user picks Enter Approval Code in the decline dialog.
    ''' SaveComplete reads it after ShowDialog returns and resets it after a force attempt.
    ''' </summary>
    Private Force As Boolean = False
    Private PlanDiscount As String = "Plan Discount"
    ''' <summary>
    ''' Holds the pipe-separated list chosen in fgPayments_BeforeEdit before it is handed to the
    ''' grid as its ComboList.
    ''' </summary>
    Private PaymentTypes As String = ""
    Private _AppointmentId As Integer
    Private _CaseId As Integer
    Private _OfficeId As Integer
    ''' <summary>
    ''' Payment method lists in the pipe-separated form the grid's ComboList takes. The plain lists
    ''' name each card brand, which SaveComplete counts as already paid. The Excharge lists use a
    ''' single Credit entry plus Debit, which SaveComplete sends through the card client. The
    ''' WithPrepaid variants add Prepaid Credit for patients who have credit.
    ''' </summary>
    Private PaymentOptions As String = "Cash|Check|Visa|Mastercard|American Express|Discover|Debit|Gift Card|WriteOff"
    Private PaymentOptionsWithPrepaid As String = "Cash|Check|Visa|Mastercard|American Express|Discover|Debit|Prepaid Credit|Gift Card|WriteOff"
    Private PaymentOptionsExcharge As String = "Cash|Check|Credit|Debit|Gift Card|WriteOff"
    Private PaymentOptionsExchargeWithPrepaid As String = "Cash|Check|Credit|Debit|Prepaid Credit|Gift Card|WriteOff"
#End Region


    Public Shared Function IsXCClientRunning() As Integer

    End Function


    ''' <summary>
    ''' Builds the window for one existing payment. The payment id must be set before PopulateWindow
    ''' queries it. The save button is disabled first so PopulateWindow can re-enable it only when
    ''' at least one item has not yet been returned.
    ''' </summary>
    Public Sub New(ByVal payment_id As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        fgBilledCodes.Rows.Count = 1
        _paymentId = payment_id
        ' The patient comes from the current global selection, not from the payment row, and is
        ' used for the new payment and the receipt.
        _patientId = gnCurrentPatientId
        bManualSave = True
        DisableSaveButton()
        PopulateWindow()
        ' Loads the card client login used in every command string that SaveComplete and VoidCard
        ' build.
        GetXChargeAccount()
    End Sub

    ''' <summary>
    ''' Override for the base form; it sets the base table name and reports success without loading
    ''' anything itself.
    ''' </summary>
    Public Overrides Function LoadComplete(ByVal bnew As Boolean) As Boolean
        ZTableName = "xxx"
        Return True
    End Function

    ''' <summary>
    ''' Adds every row whose colResult is exactly SUCCESS into amountPaidCard. The field is not
    ''' reset here, so the caller must zero it after reading it.
    ''' </summary>
    Private Sub AddCardAmmounts()
        For Each dr As Row In fgPayments.Rows
            If dr("colResult") = "SUCCESS" Then amountPaidCard += dr("colAmount")
        Next
    End Sub

    ''' <summary>
    ''' Loads the tax rate stored on the payment and also resets the payment box to 0. If no row is
    ''' found, _TaxRate keeps its previous value.
    ''' </summary>
    Private Sub GetTaxRate()
        txtPayment1.Value = 0
        Dim dr As SqlDataReader
        Dim sqlCmd As String = "select tax_rate "
        sqlCmd &= " from patient_payment "
        sqlCmd &= " where payment_id = " & _paymentId.ToString
        dr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sqlCmd)

        If dr.Read Then
            ' A null rate becomes 0, so an untaxed payment gets a rate of 0 and no tax in
            ' CalculateTotals.
            _TaxRate = CType(decNullToZero(dr("tax_rate")), Double) * 0.01
        End If
        dr.Close()
    End Sub

    ''' <summary>
    ''' Fills fgBilledCodes with the payment's item lines. Only lines with non-zero units whose code
    ''' has a non-null quantity are loaded, so only stocked items can be returned. Each row carries
    ''' its detail_id so the save can link to and flag the original line.
    ''' </summary>
    Private Sub PopulateWindow()
        Dim sqlCmd As String
        Dim dr As SqlDataReader
        Dim Row As Row
        sqlCmd = "SELECT ppd.amt, ppd.units, cpt.description, cpt.cpt_code, cpt.alternate_code, cpt.taxable, cpt.cpt_code_id, cpt.purchase_price, ppd.total_amt, ppd.returned, ppd.detail_id, pp.case_id, pp.office_id FROM patient_payment pp, patient_payment_detail ppd, cpt_codes cpt WHERE pp.payment_id = ppd.payment_id and units <> 0 AND ppd.cpt_code_id = cpt.cpt_code_id AND cpt.quantity IS NOT NULL AND pp.payment_id = " & _paymentId.ToString
        dr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sqlCmd)
        While dr.Read
            Row = fgBilledCodes.Rows.Add
            fgBilledCodes(Row.Index, "colAmount") = decNullToZero(dr("amt"))
            fgBilledCodes(Row.Index, "colUnits") = intNullToEmpty(dr("units"))
            fgBilledCodes(Row.Index, "colCode") = sNullToEmpty(dr("cpt_code"))
            fgBilledCodes(Row.Index, "colDescription") = sNullToEmpty(dr("description"))
            fgBilledCodes(Row.Index, "colTaxable") = sNullToEmpty(dr("taxable"))
            fgBilledCodes(Row.Index, "colCptCodeId") = intNullToEmpty(dr("cpt_code_id"))
            fgBilledCodes(Row.Index, "colPurchasePrice") = decNullToZero(dr("purchase_price"))
            fgBilledCodes(Row.Index, "totalAmt") = decNullToZero(dr("total_amt"))
            fgBilledCodes(Row.Index, "returned") = sNullToEmpty(dr("returned"))
            fgBilledCodes(Row.Index, "detail_id") = intNullToEmpty(dr("detail_id"))
            ' Case and office are overwritten on every row read. Because all rows belong to one
            ' payment, the values SavePayment writes are the last row's.
            _CaseId = intNullToEmpty(dr("case_id"))
            _OfficeId = intNullToEmpty(dr("office_id"))
            ' Lines already returned get the Reversed style and cannot be edited, so they cannot
            ' be marked again; any line not yet returned enables saving.
            If fgBilledCodes(Row.Index, "returned") = "Y" Then
                Row.Style = fgBilledCodes.Styles("Reversed")
                Row.AllowEditing = False
            Else
                EnableSaveButton()
            End If
        End While
        dr.Close()
        ' Runs after the reader is closed because GetTaxRate opens its own reader on the same
        ' connection.
        Call GetTaxRate()
    End Sub

    ''' <summary>
    ''' After any edit in fgBilledCodes, this appends a scratch row and computes a negated price
    ''' plus negated tax into column 7 from its columns 5 and 6. It then drops that row again, so
    ''' the grid keeps its row count and the visible totals come from CalculateTotals.
    ''' </summary>
    Private Sub fgBilledCodes_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgBilledCodes.AfterEdit
        Dim qty As Integer = 1
        Dim unitPrice As Decimal = 0.0
        Dim totalPrice As Decimal = 0
        Dim tax As Decimal = 0
        Dim Row1 As Row
        Row1 = fgBilledCodes.Rows.Add
        unitPrice = qty * CDec(fgBilledCodes(Row1.Index, 5))
        unitPrice = unitPrice * -1
        If CStr(fgBilledCodes(Row1.Index, 6)) = "Y" Then
            tax = Math.Round(CDec(unitPrice * _TaxRate), 2)
            tax = tax * -1
        End If
        totalPrice = unitPrice + tax
        fgBilledCodes(Row1.Index, 7) = totalPrice
        Row1 = Nothing
        fgBilledCodes.Rows.Count -= 1
        CalculateTotals()
    End Sub

    ''' <summary>
    ''' Recomputes the summary boxes from the marked, not-yet-returned items and the refund rows.
    ''' Item amounts are negated so a return shows as a negative total: one marked taxable line of
    ''' 20.00 with 2 units at a rate of 0.08 gives a subtotal of -40.00, taxes of -3.20 and a total
    ''' due of -43.20. Payment rows are then subtracted, so a single refund row of -43.20 leaves an
    ''' outstanding of 0.
    ''' </summary>
    Private Sub CalculateTotals()
        Dim i As Integer

        ' variables to hold calculated values
        Dim orgSubTotal As Decimal = 0
        Dim extTotal As Decimal = 0
        Dim subTotal, totalTaxes As Decimal
        Dim payment As Decimal = 0

        For Each row As C1.Win.C1FlexGrid.Row In fgBilledCodes.Rows
            ' for all rows that have a cpt_code
            If (i > 0) Then
                If row("colCptCodeId") > 0 Then
                    ' Only lines the user marked that are not already returned count, matching
                    ' what SavePayment writes.
                    If (row("mark") = True And Not (row("returned") = "Y")) Then
                        orgSubTotal = row("colAmount") * -1
                        Dim units As Integer = CInt(row("colUnits"))

                        ' update subtotal
                        subTotal = subTotal + (orgSubTotal * units)
                        extTotal = orgSubTotal * units

                        ' if taxable
                        If (row("colTaxable") = "Y") Then
                            ' compute tax
                            totalTaxes = totalTaxes + (Math.Round(CDec(((orgSubTotal * units) * _TaxRate)), 2) * -1)
                            extTotal = extTotal + Math.Round(CDec(((orgSubTotal * units) * _TaxRate)), 2)
                        End If
                    End If
                End If
            End If
            i += 1
        Next

        txtSubTotal.Value = subTotal
        txtTaxes.Value = totalTaxes * -1
        txtTotalDue.Value = txtSubTotal.Value + txtTaxes.Value
        ' Starts the payment box at 0. The loop below subtracts each refund amount, so refunds
        ' entered as negatives show here as a positive amount paid out.
        txtPayment1.Value = payment
        txtOutstanding.Value = txtTotalDue.Value - txtPayment1.Value

        ' for all rows associated with the payments
        For Each row As C1.Win.C1FlexGrid.Row In fgPayments.Rows
            If (row.Index > 0) Then
                ' Rows with no amount are skipped, so a blank payment row does not change the
                ' totals.
                If Not (row("colAmount") = Nothing) Then
                    txtPayment1.Value = txtPayment1.Value - row("colAmount")
                    txtOutstanding.Value = txtOutstanding.Value - row("colAmount")
                End If
            End If
        Next

        ' update the display with the new values
        If txtOutstanding.Value > 0 Then
            txtOutstanding.ForeColor = Color.Red
            lblOutstanding.Text = "Outstanding:"
        Else
            If txtOutstanding.Value < 0 Then
                txtOutstanding.ForeColor = Color.DarkGreen
                lblOutstanding.Text = "Over Pay:"
            Else
                txtOutstanding.ForeColor = Color.Black
                lblOutstanding.Text = "Balance:"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Before the method cell in column 0 is edited, this sets the combo choices. Prepaid Credit is
    ''' offered only when the patient has credit, and then only on the row that already holds it or
    ''' when no other row uses it, so a second prepaid row cannot be picked from the list. Other
    ''' columns get no combo list.
    ''' </summary>
    Private Sub fgPayments_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgPayments.BeforeEdit
        If e.Col = 0 Then ' lets set the valid choices 
            Dim currentCredit As Decimal
            ' The value left in currentCredit after this call decides whether Prepaid Credit is
            ' offered.
            CalculateCurrentBalance(gnCurrentPatientId, currentCredit)
            ' With the card client enabled, the lists replace the card brands with Credit so
            ' SaveComplete can process the card.
            If gXChargeEnabled Then
                If (Convert.ToDouble(currentCredit) <= 0) Then
                    PaymentTypes = PaymentOptionsExcharge
                ElseIf (fgPayments(e.Row, 0) <> "Prepaid Credit") Then
                    If Not (IsPrepaidRowsExists()) Then
                        PaymentTypes = PaymentOptionsExchargeWithPrepaid
                    Else
                        PaymentTypes = PaymentOptionsExcharge
                    End If
                Else
                    PaymentTypes = PaymentOptionsExchargeWithPrepaid
                End If
            Else
                If (Convert.ToDouble(currentCredit) <= 0) Then
                    PaymentTypes = PaymentOptions
                ElseIf (fgPayments(e.Row, 0) <> "Prepaid Credit") Then
                    If Not (IsPrepaidRowsExists()) Then
                        PaymentTypes = PaymentOptionsWithPrepaid
                    Else
                        PaymentTypes = PaymentOptions
                    End If
                Else
                    PaymentTypes = PaymentOptionsWithPrepaid
                End If
            End If
            fgPayments.ComboList = PaymentTypes
        Else
            fgPayments.ComboList = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Scans every payment row, header included, for a method of Prepaid Credit and stops at the
    ''' first match.
    ''' </summary>
    Private Function IsPrepaidRowsExists() As Boolean
        Dim isExists As Boolean = False
        For Each row As C1.Win.C1FlexGrid.Row In fgPayments.Rows
            If (row(0) = "Prepaid Credit") Then
                isExists = True
                Exit For
            End If
        Next
        Return isExists
    End Function

    ''' <summary>
    ''' Fills in and limits the amount after a payment cell changes, then refreshes the credit label
    ''' and the totals.
    ''' </summary>
    Private Sub fgPayments_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgPayments.AfterEdit
        Dim currentCredit As Decimal
        CalculateCurrentBalance(gnCurrentPatientId, currentCredit)
        ' When the first method is picked on the only payment row, its amount defaults to the
        ' outstanding balance.
        If e.Col = 0 And e.Row = 1 And fgPayments.Rows.Count = 2 Then
            fgPayments.Item(1, 1) = txtOutstanding.Value
        End If
        If e.Col = 0 Then
            ' Copay uses _InsurCopay. Other methods get the outstanding balance only when no
            ' amount is entered yet, so a typed amount is kept.
            If (fgPayments.Item(e.Row, e.Col) = "Copay") Then
                If (_InsurCopay = 0) Then
                    fgPayments.Item(e.Row, 1) = 0
                Else
                    fgPayments.Item(e.Row, 1) = _InsurCopay
                End If
            ElseIf (fgPayments.Item(e.Row, 1) = 0 Or fgPayments.Item(e.Row, 1) = Nothing) Then
                fgPayments.Item(e.Row, 1) = txtOutstanding.Value
            End If
            ' A Prepaid Credit amount is capped at the patient's credit. When the patient has no
            ' credit, a negative amount is raised to 0.
            If (fgPayments.Item(e.Row, e.Col) = "Prepaid Credit") Then
                If (Convert.ToDouble(currentCredit) > 0) Then
                    If (fgPayments.Item(e.Row, 1) > currentCredit) Then
                        fgPayments.Item(e.Row, 1) = currentCredit
                    End If
                ElseIf (fgPayments.Item(e.Row, 1) < 0) Then
                    fgPayments.Item(e.Row, 1) = 0.0
                End If
            End If
        End If
        ' The same limits apply when the amount column of a Prepaid Credit row is edited.
        If e.Col = 1 Then
            If (fgPayments.Item(e.Row, 0) = "Prepaid Credit") Then
                If (Convert.ToDouble(currentCredit) > 0) Then
                    If (fgPayments.Item(e.Row, 1) > currentCredit) Then
                        fgPayments.Item(e.Row, 1) = currentCredit
                    End If
                ElseIf (fgPayments.Item(e.Row, 1) < 0) Then
                    fgPayments.Item(e.Row, 1) = 0.0
                End If
            End If
        End If
        ' For a Prepaid Credit row, the label shows the credit left after that row. For example, a
        ' credit of 50.00 and a row amount of -43.20 shows 93.20. For other rows it shows the full
        ' credit.
        If currentCredit > 0 Then
            If (fgPayments.Item(e.Row, 0) = "Prepaid Credit") Then
                Dim updatedcurrentCredit As Decimal = currentCredit - CDec(fgPayments.Item(e.Row, 1))
                lblCurrentBalance.Text = "Credit: " & updatedcurrentCredit.ToString("c")
            Else
                lblCurrentBalance.Text = "Credit: " & currentCredit.ToString("c")
            End If
        End If
        Call CalculateTotals()
    End Sub

    ''' <summary>
    ''' Removes the selected payment row, or blanks it when it is the only one, so the grid always
    ''' keeps one entry row.
    ''' </summary>
    Private Sub pbRemovePayment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRemovePayment.Click
        Dim paymentAmount As Decimal = 0
        Dim currentCredit As Decimal

        If fgPayments.Row > 0 Then
            If Not fgPayments.Item(fgPayments.Row, "colAmount") = Nothing Then
                ' The payment box holds the negated sum of the amounts, so adding the removed
                ' amount gives the total without it. Rows of -30.00 and -13.20 show 43.20, and
                ' removing the second leaves 30.00. This value is applied after CalculateTotals.
                paymentAmount = txtPayment1.Value + fgPayments.Item(fgPayments.Row, "colAmount")
            End If
            If fgPayments.Rows.Count = 2 Then
                fgPayments.Item(1, 1) = ""
                fgPayments.Item(1, 0) = ""
            Else
                fgPayments.RemoveItem(fgPayments.Row)
            End If
            CalculateTotals()
            txtPayment1.Value = paymentAmount
            ' The credit label is reset to the full balance only when no Prepaid Credit row is
            ' left; otherwise it keeps showing the credit after that row.
            If Not IsPrepaidRowsExists() Then
                CalculateCurrentBalance(gnCurrentPatientId, currentCredit)
                lblCurrentBalance.Text = "Credit: " & currentCredit.ToString("c")
            End If
        Else
            MessageBox.Show("Please select a payment to be removed before proceeding.")
        End If

    End Sub

    ''' <summary>
    ''' Reads the card client login from the account row with id 1. If no row exists, both fields
    ''' stay Nothing.
    ''' </summary>
    Private Sub GetXChargeAccount()
        Dim sql As String = "SELECT xc_user, xc_password FROM xcharge_account WHERE xcharge_account_id = 1"
        Dim dr As SqlDataReader = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sql)
        While dr.Read
            XUserId = sNullToEmpty(dr("xc_user"))
            XPassword = sNullToEmpty(dr("xc_password"))
        End While
        dr.Close()
    End Sub
    ''' <summary>
    ''' No pre-save work is needed; returning True lets the base save continue.
    ''' </summary>
    Public Overrides Function SaveBegin() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Runs the payment rows, then writes the return. Each row not yet marked SUCCESS is charged
    ''' through the card client when it is Debit (with the client enabled) or Credit. A decline,
    ''' partial approval or unhandled result ends the method before anything is written, and rows
    ''' already marked SUCCESS are not charged again on a later save. Other methods are tallied,
    ''' then SavePayment writes the new payment, and the original lines are flagged returned only if
    ''' it completed.
    ''' </summary>
    Public Overrides Function SaveComplete() As Boolean
        Dim totalPayments As Decimal = 0
        Dim amountPaid As Decimal = 0.0
        Dim amountPaidCash As Decimal = 0.0
        Dim amountPaidCheck As Decimal = 0.0
        Dim accountArray As New System.Collections.ArrayList
        Dim status As String = ""
        Dim AuthStatus As String = ""
        Dim transaction_id As String
        Dim approval_code As String
        ' Builds the receipt number from the time of day, millisecond, second, minute and hour
        ' plus the employee id, so it changes on each save. It is copied to receiptNo for
        ' SavePayment and VoidCard.
        Dim newReceiptNo As String = DateTime.Now.TimeOfDay.ToString & DateTime.Now.Millisecond.ToString & DateTime.Now.Second.ToString & DateTime.Now.Minute.ToString & DateTime.Now.Hour.ToString & gnEmployeeId.ToString
        Dim command As String = ""
        receiptNo = newReceiptNo
        ' These builders are reused for every row and cleared at the top of the loop so one row's
        ' values do not carry into the next.
        Dim Sequence As New Text.StringBuilder
        Dim ApprovalCode As New Text.StringBuilder
        Dim TransactionId As New Text.StringBuilder
        Dim Account As New Text.StringBuilder
        Dim AccountType As New Text.StringBuilder
        Dim ApprovedAmount As New Text.StringBuilder
        Dim newApprovedAmount As String
        Dim ChargeAmount As String
        Dim APPROVALMESSAGE As String
        Dim Result As String
        Dim xr As System.Xml.XmlReader
        Dim StringValue As String
        Dim Description As String

        For Each row As C1.Win.C1FlexGrid.Row In fgPayments.Rows
            If Not (row("colAmount") = Nothing) And Not (row.Index = 0) Then
                totalPayments += row("colAmount")
            End If
        Next

        For Each row As C1.Win.C1FlexGrid.Row In fgPayments.Rows
            Sequence.Length = 0
            ApprovalCode.Length = 0
            TransactionId.Length = 0
            Account.Length = 0
            AccountType.Length = 0
            ApprovedAmount.Length = 0
            ' Rows already charged successfully skip both card branches and fall through to the
            ' tallies below.
            If Not (row("colResult") = "SUCCESS") Then
                ' Debit goes through the card client only when the client is enabled; otherwise it
                ' is tallied as already paid further down.
                If ((row("colDescription") = "Debit") And (gXChargeEnabled)) Then
                    'Amount
                    ChargeAmount = row("colAmount").ToString
                    ' Strips the currency sign so the client gets a plain number.
                    ChargeAmount = Replace(ChargeAmount, "$", "")

                    Dim a3 As New Text.StringBuilder(2000)
                    ' The command is one string of slash options carrying the login, amount,
                    ' receipt and clerk. The client's reply is read from a3 as XML below.
                    command = "/TRANSACTIONTYPE:DebitPurchase /LOCKTRANTYPE /AMOUNT:" & ChargeAmount.ToString & " /LOCKAMOUNT /USERID:" & XUserId & " /PASSWORD:" & XPassword & " /RECEIPT:" & newReceiptNo.ToString & " /LOCKRECEIPT /CLERK:" & gnEmployeeId.ToString & " /LOCKCLERK /STAYONTOP /SMARTAUTOPROCESS /AUTOCLOSE /HIDEMAINMENU /SMALLWINDOW /TOOLBAREXITBUTTON /EXITWITHESCAPEKEY /PARTIALAPPROVALSUPPORT:T /XMLRESULTFILE"
                    XC_eXpressLink(Me.Handle, command, a3)
                    StringValue = a3.ToString
                    Result = GetResult(a3.ToString)
                    Description = GetDescription(a3.ToString)
                    transaction_id = ""
                    approval_code = ""

                    ' Each field is read with a fresh XmlReader because ReadToFollowing only moves
                    ' forward. Restarting from the top keeps each lookup independent of the order
                    ' the elements appear in.
                    xr = Xml.XmlReader.Create(New IO.StringReader(a3.ToString))
                    xr.ReadToFollowing("RESULT")
                    ' AppendLine adds a line break, which the next lines strip so the result can
                    ' compare equal to SUCCESS.
                    Sequence.AppendLine(xr.ReadElementContentAsString)
                    row("colResult") = Sequence.ToString
                    row("colResult") = Replace(row("colResult"), vbCrLf, "")


                    xr = Xml.XmlReader.Create(New IO.StringReader(a3.ToString))
                    ' Both SUCCESS and SUCCESS with one trailing space are accepted.
                    If row("colResult") = "SUCCESS" Or row("colResult") = "SUCCESS " Then
                        status = "SUCCESS"
                        'Approval Code
                        xr.ReadToFollowing("APPROVALCODE")
                        ApprovalCode.AppendLine(xr.ReadElementContentAsString)
                        row("colApprovalCode") = ApprovalCode.ToString
                        row("colApprovalCode") = Replace(row("colApprovalCode"), vbCrLf, "")

                        xr = Xml.XmlReader.Create(New IO.StringReader(a3.ToString))
                        ' GetBalance parses the same XML text, and its value is kept on the row.
                        row("Balance") = GetBalance(a3.ToString)


                        'XCTRANSACTIONID
                        xr.ReadToFollowing("XCTRANSACTIONID")
                        TransactionId.AppendLine(xr.ReadElementContentAsString)
                        transaction_id = TransactionId.ToString
                        row("colTransactionId") = TransactionId.ToString
                        row("colTransactionId") = Replace(row("colTransactionId"), vbCrLf, "")


                        xr = Xml.XmlReader.Create(New IO.StringReader(a3.ToString))
                        'Account
                        xr.ReadToFollowing("ACCOUNT")
                        Account.AppendLine(xr.ReadElementContentAsString)
                        row("colAccount") = Account.ToString
                        row("colAccount") = Replace(row("colAccount"), vbCrLf, "")

                        xr = Xml.XmlReader.Create(New IO.StringReader(a3.ToString))


                        'Account Type
                        row("colDescription") = "DEBIT"

                        'Approved Amount
                        xr.ReadToFollowing("APPROVEDAMOUNT")
                        ApprovedAmount.AppendLine(xr.ReadElementContentAsString)
                        newApprovedAmount = ApprovedAmount.ToString
                        newApprovedAmount = Replace(newApprovedAmount, vbCrLf, "")

                        xr = Xml.XmlReader.Create(New IO.StringReader(a3.ToString))
                        ' Partial approval: the row's amount is replaced with the approved amount,
                        ' the user chooses Void or Adjust Payments, and the save stops with
                        ' nothing written. A later save skips this row because it is already
                        ' SUCCESS.
                        If row("colAmount") > newApprovedAmount Then
                            Dim transactionMessage As New TransactionMessage("This card is only approved for - $" & newApprovedAmount & " -  You can void the transaction, or adjust payments.", "Void", "Adjust Payments")
                            AddHandler transactionMessage.OptionA, AddressOf [void]
                            AddHandler transactionMessage.OptionB, AddressOf AdjustPayment
                            _AmountApproved = newApprovedAmount
                            row("colAmount") = _AmountApproved
                            transactionMessage.ShowDialog()
                            ' Exit Function leaves the Boolean result at its default, so the base
                            ' save receives False.
                            Exit Function
                        End If
                    Else
                        ' A call-for-approval decline. ShowDialog blocks, so when it returns,
                        ' Force tells whether the user chose Enter Approval Code. Cancel runs the
                        ' void handler and leaves Force False.
                        If (Result = "Transaction not completed") And (Description = "002  Call") Then
                            Dim transactionMessage As New TransactionMessage("Declined. Call credit card issuer for approval code.", "Cancel", "Enter Approval Code")
                            AddHandler transactionMessage.OptionA, AddressOf [void]
                            AddHandler transactionMessage.OptionB, AddressOf ForceTransaction
                            transactionMessage.ShowDialog()
                            If Force = True Then
                                'Authorize Signature
                                If gXChargeSignature Then
                                    command = "/TRANSACTIONTYPE:Force /LOCKTRANTYPE /AMOUNT:" & ChargeAmount.ToString & " /LOCKAMOUNT /USERID:" & XUserId & " /PASSWORD:" & XPassword & " /RECEIPT:" & newReceiptNo.ToString & " /LOCKRECEIPT /CLERK:" & gnEmployeeId.ToString & " /LOCKCLERK /STAYONTOP /SMARTAUTOPROCESS /AUTOCLOSE /HIDEMAINMENU /SMALLWINDOW /TOOLBAREXITBUTTON /EXITWITHESCAPEKEY /NORESULTDIALOG /PARTIALAPPROVALSUPPORT:T /PROMPTSIGNATURE /DISPLAYSIGNATURE:T /SAVESIGNATURE /XMLRESULTFILE"
                                    XC_eXpressLink(Me.Handle, command, a3)
                                Else 'Force without Signature
                                    command = "/TRANSACTIONTYPE:Force /LOCKTRANTYPE /AMOUNT:" & ChargeAmount.ToString & " /LOCKAMOUNT /USERID:" & XUserId & " /PASSWORD:" & XPassword & " /RECEIPT:" & newReceiptNo.ToString & " /LOCKRECEIPT /CLERK:" & gnEmployeeId.ToString & " /LOCKCLERK /STAYONTOP /SMARTAUTOPROCESS /AUTOCLOSE /HIDEMAINMENU /SMALLWINDOW /TOOLBAREXITBUTTON /EXITWITHESCAPEKEY /NORESULTDIALOG /PARTIALAPPROVALSUPPORT:T /XMLRESULTFILE"
                                    XC_eXpressLink(Me.Handle, command, a3)

                                End If

                                ' The buffer a3 is reused for the force result, so every field
                                ' below is read from the new response.
                                row("colResult") = Replace(GetResult(a3.ToString), vbCrLf, "")
                                ' A failed force clears the flag and ends the save, leaving the
                                ' row not marked SUCCESS.
                                If Not (row("colResult") = "SUCCESS" Or row("colResult") = "SUCCESS ") Then
                                    Force = False
                                    Exit Function
                                End If
                                Result = "SUCCESS"

                                'Approval Code
                                xr = Xml.XmlReader.Create(New IO.StringReader(a3.ToString))
                                xr.ReadToFollowing("APPROVALCODE")
                                AuthStatus = xr.ReadElementContentAsString
                                row("colApprovalCode") = AuthStatus
                                row("colApprovalCode") = Replace(row("colApprovalCode"), vbCrLf, "")

                                xr = Xml.XmlReader.Create(New IO.StringReader(a3.ToString))


                                'XCTRANSACTIONID
                                xr.ReadToFollowing("XCTRANSACTIONID")
                                transaction_id = xr.ReadElementContentAsString
                                row("colTransactionId") = transaction_id
                                row("colTransactionId") = Replace(row("colTransactionId"), vbCrLf, "")

                                xr = Xml.XmlReader.Create(New IO.StringReader(a3.ToString))
                                'Account
                                xr.ReadToFollowing("ACCOUNT")
                                row("colAccount") = xr.ReadElementContentAsString
                                row("colAccount") = Replace(row("colAccount"), vbCrLf, "")


                                xr = Xml.XmlReader.Create(New IO.StringReader(a3.ToString))
                                'Account Type
                                xr.ReadToFollowing("ACCOUNTTYPE")
                                row("colDescription") = xr.ReadElementContentAsString
                                row("colDescription") = Replace(row("colDescription"), vbCrLf, "")


                                xr = Xml.XmlReader.Create(New IO.StringReader(a3.ToString))


                                'Approved Amount
                                xr.ReadToFollowing("APPROVEDAMOUNT")
                                APPROVALMESSAGE = xr.ReadElementContentAsString
                                xr = Xml.XmlReader.Create(New IO.StringReader(a3.ToString))
                                ' Force and Result are reset so the next row starts clean.
                                Force = False
                                Result = ""
                                ' Continue For moves on to the next payment row, so this row is
                                ' not added to the cash and check totals.
                                Continue For
                            ElseIf Not Force = True Then
                                Exit Function
                            End If
                        ElseIf (Result = "Transaction not completed") And (Description = "001  Decline") Then
                            Dim transactionMessage As New TransactionMessage("This card is not approved for - $" & row("colAmount").ToString & " -  You can void the transaction, or choose an alternate payment method.", "Void", "Choose Alternate Payment")
                            AddHandler transactionMessage.OptionA, AddressOf [void]
                            AddHandler transactionMessage.OptionB, AddressOf AlternatePayment
                            transactionMessage.ShowDialog()
                            Exit Function
                        ElseIf ((Result = "Transaction not completed") And ((Not Description = "001  Decline") Or (Not Description = "002  Call"))) Then
                            Exit Function
                        End If
                    End If
                End If

                ' Credit rows are always sent to the card client; the method lists offer Credit
                ' only when the client is enabled.
                If row("colDescription") = "Credit" Then
                    'Amount
                    ChargeAmount = row("colAmount").ToString
                    ChargeAmount = Replace(ChargeAmount, "$", "")
                    Dim a3 As New Text.StringBuilder(2000)
                    ' The two Purchase commands differ only in the signature options.
                    If gXChargeSignature Then
                        'Authorize Signature
                        command = "/TRANSACTIONTYPE:Purchase /LOCKTRANTYPE /AMOUNT:" & ChargeAmount.ToString & " /LOCKAMOUNT /USERID:" & XUserId & " /PASSWORD:" & XPassword & " /RECEIPT:" & newReceiptNo.ToString & " /LOCKRECEIPT /CLERK:" & gnEmployeeId.ToString & " /LOCKCLERK /STAYONTOP /SMARTAUTOPROCESS /AUTOCLOSE /HIDEMAINMENU /SMALLWINDOW /TOOLBAREXITBUTTON /EXITWITHESCAPEKEY /PARTIALAPPROVALSUPPORT:T /PROMPTSIGNATURE /DISPLAYSIGNATURE:T /SAVESIGNATURE:T /XMLRESULTFILE"
                        XC_eXpressLink(Me.Handle, command, a3)
                    Else
                        'Non Authorize Signature
                        command = "/TRANSACTIONTYPE:Purchase /LOCKTRANTYPE /AMOUNT:" & ChargeAmount.ToString & " /LOCKAMOUNT /USERID:" & XUserId & " /PASSWORD:" & XPassword & " /RECEIPT:" & newReceiptNo.ToString & " /LOCKRECEIPT /CLERK:" & gnEmployeeId.ToString & " /LOCKCLERK /STAYONTOP /SMARTAUTOPROCESS /AUTOCLOSE /HIDEMAINMENU /SMALLWINDOW /TOOLBAREXITBUTTON /EXITWITHESCAPEKEY /PARTIALAPPROVALSUPPORT:T /XMLRESULTFILE"
                        XC_eXpressLink(Me.Handle, command, a3)
                    End If
                    APPROVALMESSAGE = a3.ToString
                    Result = GetResult(a3.ToString)
                    Description = GetDescription(a3.ToString)
                    transaction_id = ""
                    approval_code = ""

                    xr = Xml.XmlReader.Create(New IO.StringReader(a3.ToString))
                    xr.ReadToFollowing("RESULT")
                    Sequence.AppendLine(xr.ReadElementContentAsString)
                    row("colResult") = Sequence.ToString
                    row("colResult") = Replace(row("colResult"), vbCrLf, "")
                    xr = Xml.XmlReader.Create(New IO.StringReader(a3.ToString))
                    If row("colResult") = "SUCCESS" Or row("colResult") = "SUCCESS " Then
                        status = "SUCCESS"
                        'Approval Code
                        xr.ReadToFollowing("APPROVALCODE")
                        ApprovalCode.AppendLine(xr.ReadElementContentAsString)
                        row("colApprovalCode") = ApprovalCode.ToString
                        row("colApprovalCode") = Replace(row("colApprovalCode"), vbCrLf, "")
                        xr = Xml.XmlReader.Create(New IO.StringReader(a3.ToString))
                        row("Balance") = GetBalance(a3.ToString)

                        'XCTRANSACTIONID
                        xr.ReadToFollowing("XCTRANSACTIONID")
                        TransactionId.AppendLine(xr.ReadElementContentAsString)
                        transaction_id = TransactionId.ToString
                        row("colTransactionId") = TransactionId.ToString
                        row("colTransactionId") = Replace(row("colTransactionId"), vbCrLf, "")


                        xr = Xml.XmlReader.Create(New IO.StringReader(a3.ToString))
                        'Account
                        xr.ReadToFollowing("ACCOUNT")
                        Account.AppendLine(xr.ReadElementContentAsString)
                        row("colAccount") = Account.ToString
                        row("colAccount") = Replace(row("colAccount"), vbCrLf, "")

                        xr = Xml.XmlReader.Create(New IO.StringReader(a3.ToString))
                        'Account Type
                        xr.ReadToFollowing("ACCOUNTTYPE")
                        AccountType.AppendLine(xr.ReadElementContentAsString)
                        row("colDescription") = AccountType.ToString
                        ' The method cell is overwritten with the card type the client reports, so
                        ' the row no longer reads Credit.
                        row("colDescription") = Replace(row("colDescription"), vbCrLf, "")


                        xr = Xml.XmlReader.Create(New IO.StringReader(a3.ToString))

                        'Approved Amount
                        xr.ReadToFollowing("APPROVEDAMOUNT")
                        ApprovedAmount.AppendLine(xr.ReadElementContentAsString)
                        newApprovedAmount = ApprovedAmount.ToString
                        newApprovedAmount = Replace(newApprovedAmount, vbCrLf, "")
                        xr = Xml.XmlReader.Create(New IO.StringReader(a3.ToString))

                        ' Same partial-approval handling as the debit branch: the amount is cut to
                        ' the approved one and the save stops.
                        If row("colAmount") > newApprovedAmount Then
                            Dim transactionMessage As New TransactionMessage("This card is only approved for - $" & newApprovedAmount & " -  You can void the transaction, or adjust payments.", "Void", "Adjust Payments")
                            AddHandler transactionMessage.OptionA, AddressOf [void]
                            AddHandler transactionMessage.OptionB, AddressOf AdjustPayment
                            _AmountApproved = newApprovedAmount
                            row("colAmount") = _AmountApproved
                            transactionMessage.ShowDialog()
                            Exit Function
                        End If
                    Else
                        ' Same call-for-approval, force and decline handling as the debit branch,
                        ' using the Purchase amount.
                        If (Result = "Transaction not completed") And (Description = "002  Call") Then
                            Dim transactionMessage As New TransactionMessage("Declined. Call credit card issuer for approval code.", "Cancel", "Enter Approval Code")
                            AddHandler transactionMessage.OptionA, AddressOf [void]
                            AddHandler transactionMessage.OptionB, AddressOf ForceTransaction
                            transactionMessage.ShowDialog()
                            If Force = True Then

                                'Authorize Signature
                                If gXChargeSignature Then
                                    command = "/TRANSACTIONTYPE:Force /LOCKTRANTYPE /AMOUNT:" & ChargeAmount.ToString & " /LOCKAMOUNT /USERID:" & XUserId & " /PASSWORD:" & XPassword & " /RECEIPT:" & newReceiptNo.ToString & " /LOCKRECEIPT /CLERK:" & gnEmployeeId.ToString & " /LOCKCLERK /STAYONTOP /SMARTAUTOPROCESS /AUTOCLOSE /HIDEMAINMENU /SMALLWINDOW /TOOLBAREXITBUTTON /EXITWITHESCAPEKEY /NORESULTDIALOG /PARTIALAPPROVALSUPPORT:T /PROMPTSIGNATURE /DISPLAYSIGNATURE:T /SAVESIGNATURE /XMLRESULTFILE"
                                    XC_eXpressLink(Me.Handle, command, a3)
                                Else 'Force without Signature

                                    command = "/TRANSACTIONTYPE:Force /LOCKTRANTYPE /AMOUNT:" & ChargeAmount.ToString & " /LOCKAMOUNT /USERID:" & XUserId & " /PASSWORD:" & XPassword & " /RECEIPT:" & newReceiptNo.ToString & " /LOCKRECEIPT /CLERK:" & gnEmployeeId.ToString & " /LOCKCLERK /STAYONTOP /SMARTAUTOPROCESS /AUTOCLOSE /HIDEMAINMENU /SMALLWINDOW /TOOLBAREXITBUTTON /EXITWITHESCAPEKEY /NORESULTDIALOG /PARTIALAPPROVALSUPPORT:T /XMLRESULTFILE"
                                    XC_eXpressLink(Me.Handle, command, a3)

                                End If
                                row("colResult") = Replace(GetResult(a3.ToString), vbCrLf, "")
                                If Not (row("colResult") = "SUCCESS" Or row("colResult") = "SUCCESS ") Then
                                    Force = False
                                    Exit Function
                                End If
                                Result = "SUCCESS"

                                'Approval Code
                                xr = Xml.XmlReader.Create(New IO.StringReader(a3.ToString))
                                xr.ReadToFollowing("APPROVALCODE")
                                AuthStatus = xr.ReadElementContentAsString
                                row("colApprovalCode") = AuthStatus
                                row("colApprovalCode") = Replace(row("colApprovalCode"), vbCrLf, "")
                                xr = Xml.XmlReader.Create(New IO.StringReader(a3.ToString))
                                'XCTRANSACTIONID
                                xr.ReadToFollowing("XCTRANSACTIONID")
                                transaction_id = xr.ReadElementContentAsString
                                row("colTransactionId") = transaction_id
                                row("colTransactionId") = Replace(row("colTransactionId"), vbCrLf, "")

                                xr = Xml.XmlReader.Create(New IO.StringReader(a3.ToString))
                                'Account
                                xr.ReadToFollowing("ACCOUNT")
                                row("colAccount") = xr.ReadElementContentAsString
                                row("colAccount") = Replace(row("colAccount"), vbCrLf, "")

                                xr = Xml.XmlReader.Create(New IO.StringReader(a3.ToString))
                                'Account Type
                                xr.ReadToFollowing("ACCOUNTTYPE")
                                row("colDescription") = xr.ReadElementContentAsString
                                row("colDescription") = Replace(row("colDescription"), vbCrLf, "")


                                xr = Xml.XmlReader.Create(New IO.StringReader(a3.ToString))

                                'Approved Amount
                                xr.ReadToFollowing("APPROVEDAMOUNT")
                                APPROVALMESSAGE = xr.ReadElementContentAsString
                                xr = Xml.XmlReader.Create(New IO.StringReader(a3.ToString))
                                Force = False
                                Result = ""
                                Continue For
                            ElseIf Not Force = True Then
                                Exit Function
                            End If
                        ElseIf (Result = "Transaction not completed") And (Description = "001  Decline") Then
                            Dim transactionMessage As New TransactionMessage("This card is not approved for - $" & row("colAmount").ToString & " -  You can void the transaction, or choose an alternate payment method.", "Void", "Choose Alternate Payment")
                            AddHandler transactionMessage.OptionA, AddressOf [void]
                            AddHandler transactionMessage.OptionB, AddressOf AlternatePayment
                            transactionMessage.ShowDialog()
                            Exit Function
                        ElseIf ((Result = "Transaction not completed") And ((Not Description = "001  Decline") Or (Not Description = "002  Call"))) Then
                            Exit Function
                        End If
                    End If
                End If
            End If

            ' Non-card methods are tallied and mark the save as having a successful payment. Cash
            ' goes to amountPaidCash; check, write-off, prepaid credit and gift card all go to
            ' amountPaidCheck.
            If row("colDescription") = "Cash" Then
                amountPaidCash += row("colAmount")
                status = "SUCCESS"
            End If
            If row("colDescription") = "Check" Then
                amountPaidCheck += row("colAmount")
                status = "SUCCESS"
            End If
            If row("colDescription") = "WriteOff" Then
                amountPaidCheck += row("colAmount")
                status = "SUCCESS"
            End If
            If row("colDescription") = "Prepaid Credit" Then
                amountPaidCheck += row("colAmount")
                status = "SUCCESS"
            End If
            If row("colDescription") = "Gift Card" Then
                amountPaidCheck += row("colAmount")
                status = "SUCCESS"
            End If
            ' Without the card client, card brands and Debit are taken as already paid and tallied
            ' with checks.
            If Not gXChargeEnabled Then
                If (row("colDescription") = "Visa") Or (row("colDescription") = "Mastercard") Or (row("colDescription") = "American Express") Or (row("colDescription") = "Discover") Or (row("colDescription") = "Debit") Then
                    amountPaidCheck += row("colAmount")
                    status = "SUCCESS"
                End If
            End If
        Next
        ' Adds the successfully charged card rows, including ones charged in an earlier save
        ' attempt, then clears the accumulator.
        Call AddCardAmmounts()
        amountPaid = amountPaidCard + amountPaidCash + amountPaidCheck
        amountPaidCard = 0

        ' Unless status is SUCCESS and the client check returns 0, the user is asked whether to
        ' save anyway; No ends the method with nothing written.
        If (IsXCClientRunning() = 0) And (status = "SUCCESS") Then
            ChargeAmount = txtTotalDue.Value.ToString
            ChargeAmount = Replace(ChargeAmount, "$", "")
            If (amountPaid = Convert.ToDecimal(ChargeAmount)) Then
            End If
        Else
            If MessageBox.Show("This transaction is not completed. Do you wish to save Payment Window?", "Incomplete Transaction", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                'Continue
            Else
                Exit Function
            End If
        End If
        ' TransactionComplete is cleared before the call so only a SavePayment that ran to its end
        ' lets the lines below mark items as returned. A failed ValidPayment leaves it False.
        TransactionComplete = False
        SavePayment()
        If Not TransactionComplete Then Exit Function

        ' Flags each marked original detail line as returned, so PopulateWindow shows it reversed
        ' and locked next time.
        For Each row As C1.Win.C1FlexGrid.Row In fgBilledCodes.Rows
            If fgBilledCodes(row.Index, "mark") = True Then
                Dim sqlCmd As String = "UPDATE patient_payment_detail SET returned = 'Y' WHERE detail_id = " & row("detail_id").ToString
                dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sqlCmd)
            End If

        Next
        RaiseEvent Populate()
    End Function

#Region "Validation Functions"
    ''' <summary>
    ''' Blocks the save unless at least one line is marked and not already returned, then asks for
    ''' confirmation; No returns False.
    ''' </summary>
    Public Overrides Function ValidateForm() As Boolean
        Dim found As Boolean = False

        ' make sure the user selected something to be returned...
        For Each row As C1.Win.C1FlexGrid.Row In fgBilledCodes.Rows
            If (fgBilledCodes(row.Index, "mark") = True And Not (fgBilledCodes(row.Index, "returned") = "Y")) Then
                found = True
                Exit For
            End If
        Next

        If Not found Then
            AddErrorMessage("Please select an item to return.")
            Return False
        End If

        Dim dlgresult As DialogResult
        dlgresult = MessageBox.Show("Do you wish to return the selected items?.", "Return", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        If dlgresult = Windows.Forms.DialogResult.Yes Then Return True Else Return False
    End Function

    ''' <summary>
    ''' Checks the grids before SavePayment writes anything.
    ''' </summary>
    Private Function ValidPayment() As Boolean
        'If there is nothing to bill, prompt the user to enter a valid charge/procedure or payments
        If fgBilledCodes.Rows.Count = 1 Then fgBilledCodes.Rows.Add()
        If fgBilledCodes.Rows.Count > 0 Then
            ' Fails when both the first item's column 0 and the first payment's amount are 0.
            If (fgBilledCodes(1, 0) = 0 And fgPayments(1, 1) = 0) Then
                MessageBox.Show("You must enter a Charge/Procedure or a Payment.")
                Return False
            End If
        End If

        'Check all payment line item objects.  If they have an amount, make sure they have a payment method selected
        For Each row As C1.Win.C1FlexGrid.Row In fgPayments.Rows
            If row.Index > 0 Then
                ' A row with a positive amount but no method fails. Negative refund amounts and
                ' empty rows pass.
                If (row(0) = Nothing) And (CDec(row(1)) > 0) Then
                    MessageBox.Show("You must enter a payment method.")
                    Return False
                End If
            End If
        Next
        Return True

    End Function

#End Region

#Region "Functions"
    ''' <summary>
    ''' Writes the return as a new payment: a header row under a fresh key, one detail line per
    ''' marked item linked to its original through parent_detail_id, and one line per refund row. It
    ''' then points the window at the new payment, updates membership visits and the appointment,
    ''' may show the receipt, and finally sets TransactionComplete.
    ''' </summary>
    Private Sub SavePayment()

        Dim rowIndex As Integer
        Dim amountPaidCash As Decimal = 0.0
        Dim currentCredit As Decimal = 0.0
        Dim appt_id As String = ""
        Dim case_id As String
        Dim office_id As String

        If Not ValidPayment() Then
            Exit Sub
        End If
        HourGlass(True)
        Dim StatusMessage As New StatusMessage

        StatusMessage.StartPosition = FormStartPosition.CenterScreen
        StatusMessage.Show()

        ' Reserves the new payment_id before any insert, so every row below shares it.
        Dim key As Integer = GetKey("patient_payment", "payment_id")


        ' Ids that are not positive are written as SQL null.
        If _AppointmentId > 0 Then
            appt_id = _AppointmentId.ToString
        Else
            appt_id = "null"
        End If
        If _CaseId > 0 Then
            case_id = _CaseId.ToString
        Else
            case_id = "null"
        End If
        If _OfficeId > 0 Then
            office_id = _OfficeId.ToString
        Else
            office_id = "null"
        End If

        Dim sqlCmd As String

        sqlCmd = "insert into patient_payment (payment_id, patient_id, appointment_id, fee_profile_id, case_id, office_id, payment_dt, "
        sqlCmd &= "tax_rate, create_employee_id, row_version, create_dt,calc_level "
        sqlCmd &= ") values ("
        sqlCmd &= key.ToString
        sqlCmd &= ","
        sqlCmd &= _patientId.ToString
        sqlCmd &= ","
        sqlCmd &= appt_id
        sqlCmd &= ","
        sqlCmd &= _FeeProfileId.ToString
        sqlCmd &= ","
        sqlCmd &= case_id
        sqlCmd &= ","
        sqlCmd &= office_id
        sqlCmd &= ","
        sqlCmd &= "'"
        ' The u format starts with yyyy-MM-dd, so the first 10 characters give the date only.
        sqlCmd &= Now.ToString("u").Substring(0, 10)
        sqlCmd &= "', "
        ' Converts the fraction back to the stored percent, so 0.08 becomes 8.
        sqlCmd &= (_TaxRate * 100).ToString
        sqlCmd &= ","
        sqlCmd &= gnEmployeeId.ToString
        ' dbo.offsetdate with the global offset supplies the create date on the server.
        sqlCmd &= ", 1, dbo.offsetdate("
        sqlCmd &= gTimeOffset.ToString
        sqlCmd &= "),1)"
        dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sqlCmd)

        For Each dr As Row In fgBilledCodes.Rows
            If rowIndex > 0 Then
                ' Column 0 must be positive for the line to be written, and the same cell is
                ' passed to IncreaseItemQty as the code id.
                If dr(0) > 0 Then
                    If dr("mark") = True And Not (dr("returned") = "Y") Then
                        ' Each return line repeats the original amounts, is flagged returned, and
                        ' points back at the original through parent_detail_id set to that line's
                        ' detail_id.
                        sqlCmd = "insert into patient_payment_detail (payment_id, cpt_code_id, units, amt, total_amt, description, create_employee_id, row_version, create_dt, clerk_id, receipt_no, purchase_price, returned, parent_detail_id "
                        sqlCmd &= ") values ("
                        sqlCmd &= key.ToString
                        sqlCmd &= ", "
                        sqlCmd &= dr("colCptCodeId").ToString
                        sqlCmd &= ","
                        sqlCmd &= dr("colUnits").ToString
                        sqlCmd &= ", "
                        sqlCmd &= dr("colAmount").ToString
                        sqlCmd &= ","
                        sqlCmd &= dr("totalAmt").ToString
                        sqlCmd &= ", null, "
                        sqlCmd &= gnEmployeeId.ToString
                        sqlCmd &= ", 1, dbo.offsetdate("
                        sqlCmd &= gTimeOffset.ToString
                        sqlCmd &= "), '"
                        sqlCmd &= gnEmployeeId.ToString
                        sqlCmd &= "', '0', "
                        sqlCmd &= dr("colPurchasePrice").ToString
                        sqlCmd &= ", 'Y', "
                        sqlCmd &= dr("detail_id").ToString
                        sqlCmd &= ")"
                        dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sqlCmd)
                        ' ask the user if they wish to update the item's inventory
                        Dim dlgresult As DialogResult
                        ' The user is asked once per item; Yes adds that item's units back to its
                        ' quantity.
                        dlgresult = MessageBox.Show("Is " & dr("colDescription").ToString & " going back into stock?", "Return", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

                        If dlgresult = DialogResult.Yes Then
                            Call IncreaseItemQty(dr(0).ToString, dr("colUnits"))
                        End If
                    End If
                End If
            End If
            rowIndex += 1
        Next


        rowIndex = 0

        For Each dr As Row In fgPayments.Rows
            If rowIndex > 0 Then
                ' Only rows with a negative amount and a method are saved, so refunds are the only
                ' payment lines written. Text values have single quotes doubled before going into
                ' the SQL.
                If (dr(1) < 0) And (Not dr(0) = Nothing) Then
                    sqlCmd = "insert into patient_payment_detail (payment_id, cpt_code_id, units, amt, description, create_employee_id, row_version, create_dt, account_no, transaction_id, approval_code, clerk_id, receipt_no, transaction_date, returned) values ("

                    sqlCmd &= key.ToString
                    sqlCmd &= ", 0, 0, "
                    sqlCmd &= dr(1).ToString
                    sqlCmd &= ",'"
                    sqlCmd &= Replace(dr(0).ToString, "'", "''")
                    sqlCmd &= "', "
                    sqlCmd &= gnEmployeeId.ToString
                    sqlCmd &= ", 1, dbo.offsetdate("
                    sqlCmd &= gTimeOffset.ToString
                    sqlCmd &= "), '"
                    ' Date.Today has a zero time, so the first 19 characters of the u format give
                    ' yyyy-MM-dd 00:00:00.
                    sqlCmd &= Replace(CStr(dr("colAccount")), "'", "''") & "' , '" & Replace(CStr(dr("colTransactionId")), "'", "''") & "', '" & Replace(CStr(dr("colApprovalCode")), "'", "''") & "', '" & gnEmployeeId.ToString & "', '" & Replace(receiptNo, "'", "''") & "', '" & Date.Today.ToString("u").Substring(0, 19) & "', 'Y')"
                    dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sqlCmd)
                End If
            End If
            rowIndex += 1
        Next

        ' From here on, the window refers to the new return payment, which the receipt uses.
        _paymentId = key
        Call DisableSaveButton()

        Call UpdateVisitsLeft()

        'Attach the appointment to the payment
        If _AppointmentId > 0 Then
            sqlCmd = "update appointments set payment_id = " & key.ToString & " where appointment_id = " & _AppointmentId.ToString
            dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sqlCmd)
        End If

        Console.WriteLine("create report viewer SAVE()---- " + Now.ToString("hh:mm:ss.fff"))
        ' The viewer is first built from the grids and totals. When gShowReceiptOnPayment is set,
        ' it is replaced by one loaded from the saved payment and shown.
        Dim rptViewer As New ReportViewer(ReportViewer.ReportType.Receipt, _patientId, _paymentId, 0, Date.Now.ToShortDateString, Nothing, _CaseId, Me.fgBilledCodes, Me.fgPayments, txtSubTotal.Value, txtPayment1.Value, txtTotalDue.Value, CType(_TaxRate, Double), txtTaxes.Value, txtOutstanding.Value, _account, Nothing)

        Console.WriteLine("before viewer show SAVE()---- " + Now.ToString("hh:mm:ss.fff"))

        If gShowReceiptOnPayment Then
            rptViewer = New ReportViewer(_paymentId)
            CenterWindowInTab(rptViewer)
            rptViewer.Show()
        End If

        RaiseEvent Populate()

        HourGlass(False)
        StatusMessage.Close()
        ' Set last, so an exception in any earlier step leaves it False and SaveComplete stops.
        TransactionComplete = True

    End Sub

    ''' <summary>
    ''' Reverses every successful card row. DEBIT rows are sent a Return for their amount under the
    ''' same receipt and transaction id; other successful rows get a Void by transaction id. It
    ''' reads colResult and colTransactionId, so it must run before ClearRows. It also clears any
    ''' pending approved amount.
    ''' </summary>
    Private Sub VoidCard()
        Dim VoidAuth As String
        Dim XCloseMsg As String
        For Each row As C1.Win.C1FlexGrid.Row In fgPayments.Rows
            If row("colResult") = "SUCCESS" Then
                If (row("colDescription") = "DEBIT") And (gXChargeEnabled) Then

                    VoidAuth = "/TRANSACTIONTYPE:Return /LOCKTRANTYPE /AMOUNT:" + row("colAmount").ToString + " /LOCKAMOUNT /RECEIPT:" + receiptNo + " /LOCKRECEIPT /CLERK:" + gnEmployeeId.ToString + " /LOCKCLERK /XCTRANSACTIONID:" + row("colTransactionId") + " /LOCKXCTRANSACTIONID /STAYONTOP /SMARTAUTOPROCESS /AUTOCLOSE /HIDEMAINWINDOW /HIDEMAINMENU /SMALLWINDOW /TOOLBAREXITBUTTON /EXITWITHESCAPEKEY /USERID:" + XUserId + " /PASSWORD:" + XPassword
                    Dim a4 As New Text.StringBuilder(2000)
                    XC_eXpressLink(Me.Handle, VoidAuth, a4)

                Else

                    Dim a5 As New Text.StringBuilder(2000)
                    XCloseMsg = "/TRANSACTIONTYPE:Void /LOCKTRANTYPE /XCTRANSACTIONID:" + row("colTransactionId") + " /LOCKXCTRANSACTIONID /AUTOPROCESS /AUTOCLOSE /HIDEMAINWINDOW /USERID:" + XUserId + " /PASSWORD:" + XPassword + " /NORESULTDIALOG"
                    XC_eXpressLink(Me.Handle, XCloseMsg, a5)

                End If
            End If

        Next
        _AmountApproved = Nothing


    End Sub

    ''' <summary>
    ''' Adds units to the code's stock quantity; negative units would lower it.
    ''' </summary>
    Friend Shared Sub IncreaseItemQty(ByVal cptCodeId As Integer, ByVal units As Integer)
        Dim sqlCmd As String = "UPDATE cpt_codes SET quantity = quantity + " & units.ToString & " WHERE cpt_code_id = " & cptCodeId.ToString
        dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sqlCmd)

    End Sub

    ''' <summary>
    ''' Writes one fewer visit than visits_left holds, and only for an active membership with the
    ''' stored id.
    ''' </summary>
    Private Sub UpdateVisitsLeft()
        If usingMembership Then
            Dim sqlCmd As String = "UPDATE patient_membership SET visits_left = " & (visits_left - 1).ToString & "WHERE status = 'Active' AND patient_membership_id = " & patient_membership_id.ToString
            dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sqlCmd)
        End If
    End Sub

    ''' <summary>
    ''' Blanks every field of each payment row except the header, so a voided attempt leaves no card
    ''' data behind.
    ''' </summary>
    Private Sub ClearRows()
        For Each dr As Row In fgPayments.Rows
            If Not dr.Index = 0 Then
                dr("colTransactionId") = Nothing
                dr("colDescription") = Nothing
                dr("colAmount") = Nothing
                dr("colResult") = Nothing
                dr("colApprovalCode") = Nothing
                dr("colAccount") = Nothing
            End If
        Next
    End Sub
    ''' <summary>
    ''' Decline handler: locks the charged rows so only the others can be changed to another method.
    ''' </summary>
    Private Sub AlternatePayment()
        LockRows()
    End Sub


    ''' <summary>
    ''' Picked from the call-for-approval dialog; SaveComplete reads the flag after ShowDialog
    ''' returns.
    ''' </summary>
    Private Sub ForceTransaction()
        Force = True

    End Sub
    ''' <summary>
    ''' Partial-approval handler: locks the charged rows, writing the approved amount into the first
    ''' of them, then clears the amount and refreshes the totals.
    ''' </summary>
    Private Sub AdjustPayment()
        CalculateTotals()
        LockRows()
        _AmountApproved = Nothing
        CalculateTotals()

    End Sub
    ''' <summary>
    ''' Void handler. VoidCard runs first because ClearRows erases the results and transaction ids
    ''' it needs.
    ''' </summary>
    Private Sub [void]()
        VoidCard()
        ClearRows()

    End Sub
    ''' <summary>
    ''' Makes each SUCCESS row read-only. A pending approved amount is written into the first such
    ''' row and then cleared, so later rows keep theirs: with two charged rows and an approved
    ''' amount of 30.00, only the first gets 30.00.
    ''' </summary>
    Private Sub LockRows()

        For Each dr As Row In fgPayments.Rows
            If dr("colResult") = "SUCCESS" Then
                dr.AllowEditing = False

                If Not _AmountApproved = Nothing Then
                    dr("colAmount") = _AmountApproved
                    _AmountApproved = Nothing
                End If
            End If
        Next

    End Sub
#End Region


End Class
