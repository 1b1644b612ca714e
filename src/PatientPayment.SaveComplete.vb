' Finishes a save of the patient payment window by walking every row of the fgPayments grid,
' charging card rows through XC_eXpressLink and totalling cash and non-cash rows, then saving and
' auditing the result. SaveComplete builds one receipt number and passes it to each debit, credit
' and force call it builds here. Each card response is XML text; each field is read into a
' StringBuilder, copied into the row's grid cells and stripped of line breaks, so the grid itself
' carries the outcome into SavePayment and the audit text. Declines, partial approvals and
' approval-code prompts open a TransactionMessage dialog whose options are wired to void,
' AdjustPayment, AlternatePayment or ForceTransaction, and the save then ends early. The Force
' field is read right after that modal dialog closes, so what the approval-code option leaves in
' it decides whether a force charge follows, and it is set back to False once used.
Imports System.Text
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports melralin.solutions.chirowrite.office
Imports melralin.solutions.swinkcontrols
Imports melralin.solutions.globals
Imports System.Xml

Partial Public Class PatientPayment
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave

#Region " Methods "

    ''' <summary>
    ''' Every early Exit Function leaves before SavePayment and the audit. Rows already charged in
    ''' this pass keep their new cells in the grid, but this method saves nothing for them until a
    ''' later pass reaches SavePayment.
    ''' </summary>
    Public Overrides Function SaveComplete() As Boolean
        ' The whole save depends on a fee profile being chosen; with an empty combo text only the
        ' message at the end is shown.
        If cmbFeeProfile.Text <> "" Then

            ' Filled only on the path where IsXCClientRunning returns 0 and some row was approved
            ' or counted; it then holds the Total Due text with the dollar sign removed.
            Dim totalDue As String

            'COLLECT PAYMENT INFO
            Dim PaymentAmount As Decimal = 0
            ' Card totals plus cash plus non-cash, formed after the loop once AddCardAmmounts has
            ' run.
            Dim TotalPaymentAmount As Decimal = 0
            ' Only rows whose description is exactly Cash add here.
            Dim CashPayment As Decimal = 0
            ' Checks, write-offs, insurance, prepaid credit, gift cards, refunds and, when
            ' gXChargeEnabled is False, the listed card types add here; rows charged through
            ' XC_eXpressLink are not added by this method.
            Dim NonCashPayment As Decimal = 0

            Dim subRows As ArrayList = New ArrayList

            ' Set to SUCCESS by any approved card row or any counted cash or non-cash row and
            ' never cleared inside the loop, so a single such row is enough for the test after the
            ' loop.
            Dim ApprovalFlag As String = ""
            ' Written only on the force paths, where the approval code is read straight from the
            ' response instead of through the per-row builders.
            Dim ApprovalCode As String = ""

            'Build a receipt number.

            Dim receiptString(5) As String
            ' Each part reads Date.Now separately, so the parts can come from slightly different
            ' instants. Example at 14:03:27.123 for employee 42: TimeOfDay gives 14:03:27.1230000,
            ' then 123, 27, 3 and 14 follow and 42 ends it, giving 14:03:27.12300001232731442.
            ' Minute and hour are not zero-padded, so the length varies.
            receiptString(0) = Date.Now.TimeOfDay.ToString
            receiptString(1) = Date.Now.Millisecond.ToString
            receiptString(2) = Date.Now.Second.ToString
            receiptString(3) = Date.Now.Minute.ToString
            receiptString(4) = Date.Now.Hour.ToString
            ' The employee id is also passed as the CLERK value in each argument string built
            ' below.
            receiptString(5) = swglobals.gnEmployeeId.ToString
            Dim receiptNumber As String = String.Concat(receiptString)
            ' Holds the argument string for the next XC_eXpressLink call; it is rebuilt before
            ' every call, so no earlier call's text is reused.
            Dim localXMLFile As String = ""
            ' The same number is also kept in the receiptNo field, so it remains available after
            ' this method returns.
            receiptNo = receiptNumber

            ' One builder per response field: result, approval code, transaction id, account,
            ' account type and approved amount. Each card branch appends one line per field it
            ' reads, and the loop clears all six at the start of every row.
            Dim auditChangesPayments As System.Text.StringBuilder = New System.Text.StringBuilder
            Dim auditChangesPaymentsResponse As System.Text.StringBuilder = New System.Text.StringBuilder
            Dim auditChangesPaymentsXCTransactionID As System.Text.StringBuilder = New System.Text.StringBuilder
            Dim auditChangesPaymentsAccount As System.Text.StringBuilder = New System.Text.StringBuilder
            Dim auditChangesPaymentsAccountType As System.Text.StringBuilder = New System.Text.StringBuilder
            Dim auditChangesPaymentsAmount As System.Text.StringBuilder = New System.Text.StringBuilder
            ' Sums every row's amount except row 0. An amount equal to Nothing is skipped, and in
            ' this late-bound comparison that also matches a 0 or an empty string.
            For Each r As Row In fgPayments.Rows
                If Not r("colAmount") = Nothing And Not r.Index = 0 Then

                    PaymentAmount += r.Item("colAmount")
                End If
            Next
            ' Second pass: each row is charged or counted in turn. Unlike the first pass, row 0 is
            ' not skipped here.
            For Each r As Row In fgPayments.Rows
                ' Setting Length to 0 empties the builders; without this the previous row's values
                ' would be prefixed to this row's cells.
                auditChangesPayments.Length = 0
                auditChangesPaymentsResponse.Length = 0
                auditChangesPaymentsXCTransactionID.Length = 0
                auditChangesPaymentsAccount.Length = 0
                auditChangesPaymentsAccountType.Length = 0
                auditChangesPaymentsAmount.Length = 0
                ' Rows already marked SUCCESS skip the debit and credit charges, so saving again
                ' does not send those rows to XC_eXpressLink a second time; they still fall
                ' through to the counting checks below.
                If Not r.Item("colResult") = "SUCCESS" Then
                    ' Debit rows are charged only when gXChargeEnabled is True; when it is False
                    ' they are counted as non-cash near the end of the loop instead.
                    If r.Item("colDescription") = "Debit" And swglobals.gXChargeEnabled = True Then
                        'Debit payment option
                        Dim debitAmount As String = r.Item("colAmount").ToString
                        ' The dollar sign is removed for the AMOUNT argument, e.g. $25.00 becomes
                        ' 25.00.
                        debitAmount = Replace(debitAmount, "$", "")
                        ' XC_eXpressLink writes its result text into this builder; 2000 is only
                        ' its starting capacity.
                        Dim DebitResponse As StringBuilder = New StringBuilder(2000)
                        ' The amount, receipt and clerk values are each followed by their LOCK
                        ' switch, and XMLRESULTFILE ends the string; the response is parsed as XML
                        ' straight after the call.
                        localXMLFile = "/TRANSACTIONTYPE:DebitPurchase /LOCKTRANTYPE /AMOUNT:" + debitAmount.ToString + " /LOCKAMOUNT /USERID:" + XUserId + " /PASSWORD:" + XPassword _
                                                                + " /RECEIPT:" + receiptNumber.ToString + " /LOCKRECEIPT /CLERK:" + swglobals.gnEmployeeId.ToString + " /LOCKCLERK /STAYONTOP /SMARTAUTOPROCESS /AUTOCLOSE /HIDEMAINMENU /SMALLWINDOW /TOOLBAREXITBUTTON /EXITWITHESCAPEKEY" _
                                                                + " /PARTIALAPPROVALSUPPORT:T /XMLRESULTFILE"
                        Dim DebitLocalXMLFileResponse As String
                        ' Called with the form's window handle; DebitResponse, filled by this
                        ' call, is the only source for everything read below.
                        XC_eXpressLink(Me.Handle, localXMLFile, DebitResponse)
                        DebitLocalXMLFileResponse = DebitResponse.ToString()
                        Dim DebitTransactionResultSeverity As String
                        ' Severity and description come from the swglobals helpers and choose the
                        ' failure branch when RESULT is not SUCCESS.
                        DebitTransactionResultSeverity = swglobals.GetResult(DebitResponse.ToString())
                        Dim DebitTransactionResultDescription As String
                        DebitTransactionResultDescription = swglobals.GetDescription(DebitResponse.ToString())

                        Dim DebitPaymentMessageNumber As String = ""
                        Dim DebitPaymentMessage As String = ""
                        ' XmlReader only moves forward, so after each element is read a fresh
                        ' reader is created over the same text; each ReadToFollowing then searches
                        ' from the top and the order of elements in the response does not matter.
                        Dim xDebitAuth As XmlReader = XmlReader.Create(New IO.StringReader(DebitResponse.ToString()))
                        xDebitAuth.ReadToFollowing("RESULT")
                        ' AppendLine adds a line break after the value; the Replace two lines down
                        ' removes it before the cell is compared.
                        auditChangesPayments.AppendLine(xDebitAuth.ReadElementContentAsString())
                        r.Item("colResult") = auditChangesPayments.ToString
                        r.Item("colResult") = Replace(r.Item("colResult"), vbCrLf, "")
                        xDebitAuth = XmlReader.Create(New IO.StringReader(DebitResponse.ToString()))
                        ' A trailing space is accepted, so SUCCESS followed by one space also
                        ' counts as approved.
                        If r.Item("colResult") = "SUCCESS" Or r.Item("colResult") = "SUCCESS " Then
                            ' Marks the save as having at least one approved row for the total-due
                            ' check after the loop.
                            ApprovalFlag = "SUCCESS"
                            xDebitAuth.ReadToFollowing("APPROVALCODE")
                            auditChangesPaymentsResponse.AppendLine(xDebitAuth.ReadElementContentAsString())
                            r.Item("colApprovalCode") = auditChangesPaymentsResponse.ToString
                            r.Item("colApprovalCode") = Replace(r.Item("colApprovalCode"), vbCrLf, "")
                            xDebitAuth = XmlReader.Create(New IO.StringReader(DebitResponse.ToString()))

                            ' GetBalance reads the balance from the same response text into the
                            ' row's Balance column.
                            r.Item("Balance") = GetBalance(DebitResponse.ToString())

                            xDebitAuth.ReadToFollowing("XCTRANSACTIONID")
                            auditChangesPaymentsXCTransactionID.AppendLine(xDebitAuth.ReadElementContentAsString())
                            ' The local keeps the line break from AppendLine; only the cell copy
                            ' is stripped.
                            DebitPaymentMessageNumber = auditChangesPaymentsXCTransactionID.ToString
                            r.Item("colTransactionId") = auditChangesPaymentsXCTransactionID.ToString
                            r.Item("colTransactionId") = Replace(r.Item("colTransactionId"), vbCrLf, "")
                            xDebitAuth = XmlReader.Create(New IO.StringReader(DebitResponse.ToString()))

                            xDebitAuth.ReadToFollowing("ACCOUNT")
                            auditChangesPaymentsAccount.AppendLine(xDebitAuth.ReadElementContentAsString())
                            r.Item("colAccount") = auditChangesPaymentsAccount.ToString
                            r.Item("colAccount") = Replace(r.Item("colAccount"), vbCrLf, "")
                            xDebitAuth = XmlReader.Create(New IO.StringReader(DebitResponse.ToString()))

                            ' The description becomes DEBIT, and none of the counting checks below
                            ' list that word.
                            r.Item("colDescription") = "DEBIT"

                            ' The approved amount can be lower than the requested amount because
                            ' the call allows partial approval.
                            xDebitAuth.ReadToFollowing("APPROVEDAMOUNT")
                            auditChangesPaymentsAmount.AppendLine(xDebitAuth.ReadElementContentAsString())
                            Dim approvedDAmount As String = auditChangesPaymentsAmount.ToString
                            approvedDAmount = Replace(approvedDAmount, vbCrLf, "")
                            xDebitAuth = XmlReader.Create(New IO.StringReader(DebitResponse.ToString()))
                            ' Late-bound comparison of the requested cell value with the approved
                            ' amount text. Example: 100.00 requested and 60.00 approved opens the
                            ' dialog, writes 60.00 into colAmount and ends the save; equal amounts
                            ' skip the dialog and the loop goes on.
                            If r.Item("colAmount") > approvedDAmount Then
                                Dim OptionsMsgBox As TransactionMessage = New TransactionMessage("This card is only approved for - $" & approvedDAmount & " -  You can void the transaction, or adjust payments.", "Void", "Adjust Payments")
                                AddHandler OptionsMsgBox.OptionA, AddressOf Me.void
                                AddHandler OptionsMsgBox.OptionB, AddressOf Me.AdjustPayment
                                ' _AmountApproved is set before ShowDialog, so it already holds
                                ' the approved amount if either option's handler reads it.
                                _AmountApproved = approvedDAmount
                                r.Item("colAmount") = _AmountApproved
                                ' The dialog is modal and the save stops once it closes, so
                                ' whatever void or AdjustPayment then does happens outside this
                                ' pass.
                                OptionsMsgBox.ShowDialog()
                                Exit Function
                            End If
                        Else
                            ' The two-space 002  Call description is the case the message
                            ' describes as calling the issuer for an approval code; Cancel is
                            ' wired to void and Enter Approval Code to ForceTransaction.
                            If DebitTransactionResultSeverity = "Transaction not completed" And DebitTransactionResultDescription = "002  Call" Then
                                Dim OptionsMsgBox As TransactionMessage = New TransactionMessage("Declined. Call credit card issuer for approval code.", "Cancel", "Enter Approval Code")
                                AddHandler OptionsMsgBox.OptionA, AddressOf Me.void
                                AddHandler OptionsMsgBox.OptionB, AddressOf Me.ForceTransaction
                                OptionsMsgBox.ShowDialog()
                                ' Force is read right after the modal dialog closes; only True
                                ' sends a Force transaction for the same amount, receipt and
                                ' clerk.
                                If Force Then

                                    ' With gXChargeSignature set, the force call also prompts for,
                                    ' displays and saves a signature; both variants add
                                    ' NORESULTDIALOG.
                                    If swglobals.gXChargeSignature Then
                                        'FORCE TRANSACTION - PROMPT FOR SIGNATURE
                                        localXMLFile = "/TRANSACTIONTYPE:Force /LOCKTRANTYPE /AMOUNT:" + debitAmount.ToString + " /LOCKAMOUNT /USERID:" + XUserId + " /PASSWORD:" + XPassword _
                                                                + " /RECEIPT:" + receiptNumber.ToString + " /LOCKRECEIPT /CLERK:" + swglobals.gnEmployeeId.ToString + " /LOCKCLERK /STAYONTOP /SMARTAUTOPROCESS /AUTOCLOSE /HIDEMAINMENU /SMALLWINDOW /TOOLBAREXITBUTTON /EXITWITHESCAPEKEY" _
                                                                + " /NORESULTDIALOG" _
                                                                + " /PARTIALAPPROVALSUPPORT:T /PROMPTSIGNATURE /DISPLAYSIGNATURE:T /SAVESIGNATURE /XMLRESULTFILE"
                                        XC_eXpressLink(Me.Handle, localXMLFile, DebitResponse)
                                    Else
                                        'FORCE TRANSACTION
                                        localXMLFile = "/TRANSACTIONTYPE:Force /LOCKTRANTYPE /AMOUNT:" + debitAmount.ToString + " /LOCKAMOUNT /USERID:" + XUserId + " /PASSWORD:" + XPassword _
                                                                + " /RECEIPT:" + receiptNumber.ToString + " /LOCKRECEIPT /CLERK:" + swglobals.gnEmployeeId.ToString + " /LOCKCLERK /STAYONTOP /SMARTAUTOPROCESS /AUTOCLOSE /HIDEMAINMENU /SMALLWINDOW /TOOLBAREXITBUTTON /EXITWITHESCAPEKEY" _
                                                                + " /NORESULTDIALOG" _
                                                                + " /PARTIALAPPROVALSUPPORT:T /XMLRESULTFILE"
                                        XC_eXpressLink(Me.Handle, localXMLFile, DebitResponse)
                                    End If

                                    ' For the force result the code uses GetResult rather than the
                                    ' RESULT element, and stores it in colResult with line breaks
                                    ' removed.
                                    r.Item("colResult") = Replace(swglobals.GetResult(DebitResponse.ToString()), vbCrLf, "")
                                    If Not (r.Item("colResult") = "SUCCESS" Or r.Item("colResult") = "SUCCESS ") Then
                                        ' Force is cleared before leaving so a later save does not
                                        ' begin with it still True.
                                        Force = False
                                        Exit Function
                                    End If
                                    DebitTransactionResultSeverity = "SUCCESS"
                                    xDebitAuth = XmlReader.Create(New IO.StringReader(DebitResponse.ToString()))

                                    xDebitAuth.ReadToFollowing("APPROVALCODE")
                                    ' The force path reads each value straight into the cell
                                    ' instead of through the per-row builders, so nothing is
                                    ' appended to them here.
                                    ApprovalCode = xDebitAuth.ReadElementContentAsString
                                    r.Item("colApprovalCode") = ApprovalCode
                                    r.Item("colApprovalCode") = Replace(r.Item("colApprovalCode"), vbCrLf, "")

                                    xDebitAuth = XmlReader.Create(New IO.StringReader(DebitResponse.ToString()))
                                    xDebitAuth.ReadToFollowing("XCTRANSACTIONID")
                                    DebitPaymentMessageNumber = xDebitAuth.ReadElementContentAsString
                                    r.Item("colTransactionId") = DebitPaymentMessageNumber
                                    r.Item("colTransactionId") = Replace(r.Item("colTransactionId"), vbCrLf, "")


                                    xDebitAuth = XmlReader.Create(New IO.StringReader(DebitResponse.ToString()))
                                    xDebitAuth.ReadToFollowing("ACCOUNT")
                                    r.Item("colAccount") = xDebitAuth.ReadElementContentAsString
                                    r.Item("colAccount") = Replace(r.Item("colAccount"), vbCrLf, "")

                                    xDebitAuth = XmlReader.Create(New IO.StringReader(DebitResponse.ToString()))
                                    xDebitAuth.ReadToFollowing("ACCOUNTTYPE")
                                    ' colDescription takes the response's account type, so on a
                                    ' later pass this row equals neither Debit nor Credit.
                                    r.Item("colDescription") = xDebitAuth.ReadElementContentAsString
                                    r.Item("colDescription") = Replace(r.Item("colDescription"), vbCrLf, "")

                                    xDebitAuth = XmlReader.Create(New IO.StringReader(DebitResponse.ToString()))
                                    xDebitAuth.ReadToFollowing("APPROVEDAMOUNT")
                                    Dim ForceApprovedAmount As String = xDebitAuth.ReadElementContentAsString

                                    xDebitAuth = XmlReader.Create(New IO.StringReader(DebitResponse.ToString()))
                                    ' Reset after a successful force, so a later row's decline
                                    ' needs its own choice in the dialog before it can be forced.
                                    Force = False
                                    DebitTransactionResultSeverity = ""
                                    ' Flow goes on to the totals for this row and then to
                                    ' the rows after it.
                                Else
                                    ' Cancelling the approval-code dialog, or any path that leaves
                                    ' Force False, ends the save here.
                                    Exit Function
                                End If
                            ElseIf DebitTransactionResultSeverity = "Transaction not completed" And DebitTransactionResultDescription = "001  Decline" Then
                                ' 001  Decline offers void or an alternate payment method; either
                                ' way the save stops once the dialog closes.
                                Dim OptionsMsgBox As TransactionMessage = New TransactionMessage("This card is not approved for - $" & r.Item("colAmount").ToString & " -  You can void the transaction, or choose an alternate payment method.", "Void", "Choose Alternate Payment")
                                AddHandler OptionsMsgBox.OptionA, AddressOf Me.void
                                AddHandler OptionsMsgBox.OptionB, AddressOf Me.AlternatePayment
                                OptionsMsgBox.ShowDialog()
                                Exit Function
                            ElseIf DebitTransactionResultSeverity = "Transaction not completed" And (DebitTransactionResultDescription <> "001  Decline" Or DebitTransactionResultDescription <> "002  Call") Then
                                Exit Function
                            End If
                        End If

                    End If
                    ' Credit rows are charged whether or not gXChargeEnabled is set, unlike Debit
                    ' rows.
                    If r.Item("colDescription") = "Credit" Then
                        'Credit for Visa/Mastercard

                        Dim sCreditAmount As String = r.Item("colAmount").ToString
                        ' Same dollar-sign removal as the debit amount, e.g. $80.00 becomes 80.00.
                        sCreditAmount = Replace(sCreditAmount, "$", "")
                        Dim CreditResponse As StringBuilder = New StringBuilder(2000)

                        ' The signature variant adds the prompt, display and save signature
                        ' switches; otherwise the string matches the debit one apart from the
                        ' Purchase type.
                        If swglobals.gXChargeSignature = True Then
                            'PURCHASE TRANSACTION
                            localXMLFile = "/TRANSACTIONTYPE:Purchase /LOCKTRANTYPE /AMOUNT:" + sCreditAmount.ToString + " /LOCKAMOUNT /USERID:" + XUserId + " /PASSWORD:" + XPassword _
                                        + " /RECEIPT:" + receiptNumber.ToString + " /LOCKRECEIPT /CLERK:" + swglobals.gnEmployeeId.ToString + " /LOCKCLERK /STAYONTOP /SMARTAUTOPROCESS /AUTOCLOSE /HIDEMAINMENU /SMALLWINDOW /TOOLBAREXITBUTTON /EXITWITHESCAPEKEY" _
                                        + " /PARTIALAPPROVALSUPPORT:T /PROMPTSIGNATURE /DISPLAYSIGNATURE:T /SAVESIGNATURE:T /XMLRESULTFILE"


                            XC_eXpressLink(Me.Handle, localXMLFile, CreditResponse)
                        Else
                            'PURCHASE TRANSACTION
                            localXMLFile = "/TRANSACTIONTYPE:Purchase /LOCKTRANTYPE /AMOUNT:" + sCreditAmount.ToString + " /LOCKAMOUNT /USERID:" + XUserId + " /PASSWORD:" + XPassword _
                                        + " /RECEIPT:" + receiptNumber.ToString + " /LOCKRECEIPT /CLERK:" + swglobals.gnEmployeeId.ToString + " /LOCKCLERK /STAYONTOP /SMARTAUTOPROCESS /AUTOCLOSE /HIDEMAINMENU /SMALLWINDOW /TOOLBAREXITBUTTON /EXITWITHESCAPEKEY" _
                                        + " /PARTIALAPPROVALSUPPORT:T /XMLRESULTFILE"

                            XC_eXpressLink(Me.Handle, localXMLFile, CreditResponse)
                        End If


                        Dim CreditPaymentResponse As String = CreditResponse.ToString
                        Dim CreditTransactionResultSeverity As String
                        ' Severity and description feed the failure branches below, exactly as in
                        ' the debit path.
                        CreditTransactionResultSeverity = swglobals.GetResult(CreditResponse.ToString())
                        Dim CreditTransactionResultDescription As String
                        CreditTransactionResultDescription = swglobals.GetDescription(CreditResponse.ToString())
                        Dim CreditPaymentMessageNumber As String = ""
                        Dim CreditPaymentMessage As String = ""
                        ' One fresh reader per element read, for the same forward-only reason as
                        ' in the debit path.
                        Dim xCreditAuth As XmlReader = XmlReader.Create(New IO.StringReader(CreditResponse.ToString()))
                        xCreditAuth.ReadToFollowing("RESULT")
                        auditChangesPayments.AppendLine(xCreditAuth.ReadElementContentAsString())
                        r.Item("colResult") = auditChangesPayments.ToString
                        r.Item("colResult") = Replace(r.Item("colResult"), vbCrLf, "")
                        xCreditAuth = XmlReader.Create(New IO.StringReader(CreditResponse.ToString()))
                        ' The approved branch mirrors the debit one, except that colDescription
                        ' takes the ACCOUNTTYPE value instead of a fixed word.
                        If r.Item("colResult") = "SUCCESS" Or r.Item("colResult") = "SUCCESS " Then
                            ApprovalFlag = "SUCCESS"
                            xCreditAuth.ReadToFollowing("APPROVALCODE")
                            auditChangesPaymentsResponse.AppendLine(xCreditAuth.ReadElementContentAsString())
                            r.Item("colApprovalCode") = auditChangesPaymentsResponse.ToString
                            r.Item("colApprovalCode") = Replace(r.Item("colApprovalCode"), vbCrLf, "")
                            xCreditAuth = XmlReader.Create(New IO.StringReader(CreditResponse.ToString()))
                            ' Balance is read from the credit response just as for debit.
                            r.Item("Balance") = GetBalance(CreditResponse.ToString())
                            xCreditAuth.ReadToFollowing("XCTRANSACTIONID")
                            auditChangesPaymentsXCTransactionID.AppendLine(xCreditAuth.ReadElementContentAsString())
                            CreditPaymentMessageNumber = auditChangesPaymentsXCTransactionID.ToString
                            r.Item("colTransactionId") = auditChangesPaymentsXCTransactionID.ToString
                            r.Item("colTransactionId") = Replace(r.Item("colTransactionId"), vbCrLf, "")
                            xCreditAuth = XmlReader.Create(New IO.StringReader(CreditResponse.ToString()))

                            xCreditAuth.ReadToFollowing("ACCOUNT")
                            auditChangesPaymentsAccount.AppendLine(xCreditAuth.ReadElementContentAsString())
                            r.Item("colAccount") = auditChangesPaymentsAccount.ToString
                            r.Item("colAccount") = Replace(r.Item("colAccount"), vbCrLf, "")
                            xCreditAuth = XmlReader.Create(New IO.StringReader(CreditResponse.ToString()))
                            xCreditAuth.ReadToFollowing("ACCOUNTTYPE")
                            auditChangesPaymentsAccountType.AppendLine(xCreditAuth.ReadElementContentAsString())
                            ' After this the description is the card's account type, so the row no
                            ' longer equals Credit and this branch does not charge it again on a
                            ' later pass.
                            r.Item("colDescription") = auditChangesPaymentsAccountType.ToString
                            r.Item("colDescription") = Replace(r.Item("colDescription"), vbCrLf, "")
                            xCreditAuth = XmlReader.Create(New IO.StringReader(CreditResponse.ToString()))

                            xCreditAuth.ReadToFollowing("APPROVEDAMOUNT")
                            auditChangesPaymentsAmount.AppendLine(xCreditAuth.ReadElementContentAsString())
                            Dim approvedAmount As String = auditChangesPaymentsAmount.ToString
                            approvedAmount = Replace(approvedAmount, vbCrLf, "")
                            xCreditAuth = XmlReader.Create(New IO.StringReader(CreditResponse.ToString()))
                            ' Partial approval: e.g. 80.00 requested against 50.00 approved sets
                            ' colAmount to 50.00 and stops the save after the dialog, leaving the
                            ' user to void or adjust.
                            If r.Item("colAmount") > approvedAmount Then
                                'Options messagebox..
                                Dim OptionsMsgBox As TransactionMessage = New TransactionMessage("This card is only approved for - $" & approvedAmount & " -  You can void the transaction, or adjust payments.", "Void", "Adjust Payments")
                                AddHandler OptionsMsgBox.OptionA, AddressOf Me.void
                                AddHandler OptionsMsgBox.OptionB, AddressOf Me.AdjustPayment
                                _AmountApproved = approvedAmount
                                r.Item("colAmount") = _AmountApproved
                                OptionsMsgBox.ShowDialog()
                                Exit Function
                            End If
                        Else
                            ' Same approval-code prompt as the debit path, with the force call
                            ' built from sCreditAmount.
                            If CreditTransactionResultSeverity = "Transaction not completed" And CreditTransactionResultDescription = "002  Call" Then
                                Dim OptionsMsgBox As TransactionMessage = New TransactionMessage("Declined. Call credit card issuer for approval code.", "Cancel", "Enter Approval Code")
                                AddHandler OptionsMsgBox.OptionA, AddressOf Me.void
                                AddHandler OptionsMsgBox.OptionB, AddressOf Me.ForceTransaction
                                OptionsMsgBox.ShowDialog()
                                ' Only a True Force after the dialog closes sends the Force
                                ' transaction; otherwise the Else below ends the save.
                                If Force Then


                                    If swglobals.gXChargeSignature Then
                                        'FORCE TRANSACTION - PROMPT FOR SIGNATURE
                                        localXMLFile = "/TRANSACTIONTYPE:Force /LOCKTRANTYPE /AMOUNT:" + sCreditAmount.ToString + " /LOCKAMOUNT /USERID:" + XUserId + " /PASSWORD:" + XPassword _
                                                                + " /RECEIPT:" + receiptNumber.ToString + " /LOCKRECEIPT /CLERK:" + swglobals.gnEmployeeId.ToString + " /LOCKCLERK /STAYONTOP /SMARTAUTOPROCESS /AUTOCLOSE /HIDEMAINMENU /SMALLWINDOW /TOOLBAREXITBUTTON /EXITWITHESCAPEKEY" _
                                                                + " /NORESULTDIALOG" _
                                                                + " /PARTIALAPPROVALSUPPORT:T /PROMPTSIGNATURE /DISPLAYSIGNATURE:T /SAVESIGNATURE /XMLRESULTFILE"
                                        XC_eXpressLink(Me.Handle, localXMLFile, CreditResponse)
                                    Else
                                        'FORCE TRANSACTION
                                        localXMLFile = "/TRANSACTIONTYPE:Force /LOCKTRANTYPE /AMOUNT:" + sCreditAmount.ToString + " /LOCKAMOUNT /USERID:" + XUserId + " /PASSWORD:" + XPassword _
                                                                + " /RECEIPT:" + receiptNumber.ToString + " /LOCKRECEIPT /CLERK:" + swglobals.gnEmployeeId.ToString + " /LOCKCLERK /STAYONTOP /SMARTAUTOPROCESS /AUTOCLOSE /HIDEMAINMENU /SMALLWINDOW /TOOLBAREXITBUTTON /EXITWITHESCAPEKEY" _
                                                                + " /NORESULTDIALOG" _
                                                                + " /PARTIALAPPROVALSUPPORT:T /XMLRESULTFILE"
                                        XC_eXpressLink(Me.Handle, localXMLFile, CreditResponse)
                                    End If

                                    ' The force result again comes from GetResult, and anything
                                    ' but SUCCESS clears Force and ends the save.
                                    r.Item("colResult") = Replace(swglobals.GetResult(CreditResponse.ToString()), vbCrLf, "")
                                    If Not (r.Item("colResult") = "SUCCESS" Or r.Item("colResult") = "SUCCESS ") Then
                                        Force = False
                                        Exit Function
                                    End If
                                    CreditTransactionResultSeverity = "SUCCESS"
                                    xCreditAuth = XmlReader.Create(New IO.StringReader(CreditResponse.ToString()))

                                    xCreditAuth.ReadToFollowing("APPROVALCODE")
                                    ApprovalCode = xCreditAuth.ReadElementContentAsString
                                    r.Item("colApprovalCode") = ApprovalCode
                                    r.Item("colApprovalCode") = Replace(r.Item("colApprovalCode"), vbCrLf, "")

                                    xCreditAuth = XmlReader.Create(New IO.StringReader(CreditResponse.ToString()))
                                    xCreditAuth.ReadToFollowing("XCTRANSACTIONID")
                                    CreditPaymentMessageNumber = xCreditAuth.ReadElementContentAsString
                                    r.Item("colTransactionId") = CreditPaymentMessageNumber
                                    r.Item("colTransactionId") = Replace(r.Item("colTransactionId"), vbCrLf, "")

                                    xCreditAuth = XmlReader.Create(New IO.StringReader(CreditResponse.ToString()))
                                    xCreditAuth.ReadToFollowing("ACCOUNT")
                                    r.Item("colAccount") = xCreditAuth.ReadElementContentAsString
                                    r.Item("colAccount") = Replace(r.Item("colAccount"), vbCrLf, "")

                                    xCreditAuth = XmlReader.Create(New IO.StringReader(CreditResponse.ToString()))
                                    xCreditAuth.ReadToFollowing("ACCOUNTTYPE")
                                    r.Item("colDescription") = xCreditAuth.ReadElementContentAsString
                                    r.Item("colDescription") = Replace(r.Item("colDescription"), vbCrLf, "")

                                    xCreditAuth = XmlReader.Create(New IO.StringReader(CreditResponse.ToString()))
                                    xCreditAuth.ReadToFollowing("APPROVEDAMOUNT")
                                    Dim ForceApprovedAmount As String = xCreditAuth.ReadElementContentAsString

                                    xCreditAuth = XmlReader.Create(New IO.StringReader(CreditResponse.ToString()))
                                    ' Reset after a successful force, as in the debit path.
                                    Force = False
                                    CreditTransactionResultSeverity = ""

                                Else
                                    ' Cancelling the approval-code prompt ends the save.
                                    Exit Function
                                End If
                            ElseIf CreditTransactionResultSeverity = "Transaction not completed" And CreditTransactionResultDescription = "001  Decline" Then
                                ' 001  Decline shows the original amount and offers void or an
                                ' alternate payment, then the save stops.
                                Dim OptionsMsgBox As TransactionMessage = New TransactionMessage("This card is not approved for - $" & r.Item("colAmount").ToString & " -  You can void the transaction, or choose an alternate payment method.", "Void", "Choose Alternate Payment")
                                AddHandler OptionsMsgBox.OptionA, AddressOf Me.void
                                AddHandler OptionsMsgBox.OptionB, AddressOf Me.AlternatePayment
                                OptionsMsgBox.ShowDialog()
                                Exit Function
                            ElseIf CreditTransactionResultSeverity = "Transaction not completed" And (CreditTransactionResultDescription <> "001  Decline" Or CreditTransactionResultDescription <> "002  Call") Then
                                Exit Function
                            End If
                        End If
                    End If
                End If

                ' These counting checks run for every row, including rows whose card branch just
                ' succeeded; such a row matches here only if its new description equals one of
                ' these words.
                If r.Item("colDescription") = "Cash" Then
                    ' Cash goes to CashPayment; everything else counted below goes to
                    ' NonCashPayment.
                    CashPayment += r.Item("colAmount")
                    ApprovalFlag = "SUCCESS"
                End If

                ' The Nothing test comes first because calling ToString on an empty cell would
                ' throw; any description containing Check, anywhere in the text, counts.
                If r.Item("colDescription") Is Nothing = False Then
                    If r.Item("colDescription").ToString.Contains("Check") Then
                        NonCashPayment = NonCashPayment + r.Item("colAmount")
                        ApprovalFlag = "SUCCESS"
                    End If
                End If

                ' Write-offs add to the non-cash total and mark the save as approved, like the
                ' checks above.
                If r.Item("colDescription") = "WriteOff" Then
                    NonCashPayment = NonCashPayment + r.Item("colAmount")
                    ApprovalFlag = "SUCCESS"
                End If
                'Insurance payment counts as adjustment amount
                If r.Item("colDescription") = "Insurance" Then
                    ' Insurance and the cases below add to NonCashPayment and set ApprovalFlag the
                    ' same way.
                    NonCashPayment = NonCashPayment + r.Item("colAmount")
                    ApprovalFlag = "SUCCESS"
                End If
                If r.Item("colDescription") = "Prepaid Credit" Then
                    NonCashPayment = NonCashPayment + r.Item("colAmount")
                    ApprovalFlag = "SUCCESS"
                End If
                If r.Item("colDescription") = "Gift Card" Then
                    NonCashPayment = NonCashPayment + r.Item("colAmount")
                    ApprovalFlag = "SUCCESS"
                End If
                'Refund counts as adjustment amount
                If r.Item("colDescription") = "Refund" Then
                    NonCashPayment = NonCashPayment + r.Item("colAmount")
                    ApprovalFlag = "SUCCESS"
                End If

                ' Saved-card rows are those whose description contains XXXX. This test sits
                ' outside the SUCCESS check near the top of the loop and ignores gXChargeEnabled;
                ' after a successful charge colDescription becomes the account type, so a later
                ' pass charges the row again only if that text still contains XXXX.
                If r.Item("colDescription") <> Nothing Then
                    If r.Item("colDescription").ToString.Contains("XXXX") Then
                        ' GetXCAccountID must return a value; when it returns Nothing the Else
                        ' below shows a message, the row is not charged, and the loop and the save
                        ' go on.
                        If Me.GetXCAccountID() <> Nothing Then
                            ' The row is charged unless its amount text is exactly Amount.
                            If r.Item("colAmount").ToString <> "Amount" Or r.Item("colAmount").ToString = Nothing Then
                                'BEGIN PROCESSING CARD FUNCTIONS
                                'Charge the saved credit card.

                                Dim SavedCardAmount As String = r.Item("colAmount").ToString
                                ' Dollar sign removed, e.g. $45.00 becomes 45.00, both for the
                                ' saved-card charge and for any force call below.
                                SavedCardAmount = Replace(SavedCardAmount, "$", "")

                                Dim SavedCardResponse As StringBuilder = New StringBuilder(2000)

                                ' ChargedToSavedCreditCard returns its own builder, which replaces
                                ' the one just created; unlike the other card calls it receives
                                ' only the amount.
                                SavedCardResponse = ChargedToSavedCreditCard(SavedCardAmount)


                                Dim SavedCardPaymentResponse As String = SavedCardResponse.ToString
                                Dim SavedCardTransactionResultSeverity As String
                                ' Severity and description drive the failure branches below, which
                                ' include an expiration-date case the other paths lack.
                                SavedCardTransactionResultSeverity = swglobals.GetResult(SavedCardResponse.ToString())
                                Dim SavedCardTransactionResultDescription As String
                                SavedCardTransactionResultDescription = swglobals.GetDescription(SavedCardResponse.ToString())
                                Dim SavedPaymentMessageNumber As String = ""
                                Dim SavedPaymentMessage As String = ""
                                ' Parsed with one fresh reader per element, as in the debit and
                                ' credit paths.
                                Dim xSavedAuth As XmlReader = XmlReader.Create(New IO.StringReader(SavedCardResponse.ToString()))
                                xSavedAuth.ReadToFollowing("RESULT")
                                auditChangesPayments.AppendLine(xSavedAuth.ReadElementContentAsString())
                                r.Item("colResult") = auditChangesPayments.ToString
                                r.Item("colResult") = Replace(r.Item("colResult"), vbCrLf, "")
                                xSavedAuth = XmlReader.Create(New IO.StringReader(SavedCardResponse.ToString()))
                                ' The approved branch mirrors the credit one, overwriting
                                ' colDescription with the account type.
                                If r.Item("colResult") = "SUCCESS" Or r.Item("colResult") = "SUCCESS " Then
                                    ApprovalFlag = "SUCCESS"
                                    xSavedAuth.ReadToFollowing("APPROVALCODE")
                                    auditChangesPaymentsResponse.AppendLine(xSavedAuth.ReadElementContentAsString())

                                    r.Item("colApprovalCode") = auditChangesPaymentsResponse.ToString
                                    r.Item("colApprovalCode") = Replace(r.Item("colApprovalCode"), vbCrLf, "")
                                    xSavedAuth = XmlReader.Create(New IO.StringReader(SavedCardResponse.ToString()))

                                    ' Balance is read from the saved-card response.
                                    r.Item("Balance") = GetBalance(SavedCardResponse.ToString())

                                    xSavedAuth.ReadToFollowing("XCTRANSACTIONID")
                                    auditChangesPaymentsXCTransactionID.AppendLine(xSavedAuth.ReadElementContentAsString())
                                    SavedPaymentMessageNumber = auditChangesPaymentsXCTransactionID.ToString
                                    r.Item("colTransactionId") = auditChangesPaymentsXCTransactionID.ToString
                                    r.Item("colTransactionId") = Replace(r.Item("colTransactionId"), vbCrLf, "")
                                    xSavedAuth = XmlReader.Create(New IO.StringReader(SavedCardResponse.ToString()))

                                    xSavedAuth.ReadToFollowing("ACCOUNT")
                                    auditChangesPaymentsAccount.AppendLine(xSavedAuth.ReadElementContentAsString())
                                    r.Item("colAccount") = auditChangesPaymentsAccount.ToString
                                    r.Item("colAccount") = Replace(r.Item("colAccount"), vbCrLf, "")
                                    xSavedAuth = XmlReader.Create(New IO.StringReader(SavedCardResponse.ToString()))
                                    xSavedAuth.ReadToFollowing("ACCOUNTTYPE")
                                    auditChangesPaymentsAccountType.AppendLine(xSavedAuth.ReadElementContentAsString())
                                    r.Item("colDescription") = auditChangesPaymentsAccountType.ToString
                                    r.Item("colDescription") = Replace(r.Item("colDescription"), vbCrLf, "")
                                    xSavedAuth = XmlReader.Create(New IO.StringReader(SavedCardResponse.ToString()))

                                    xSavedAuth.ReadToFollowing("APPROVEDAMOUNT")
                                    auditChangesPaymentsAmount.AppendLine(xSavedAuth.ReadElementContentAsString())
                                    Dim approvedSAmount As String = auditChangesPaymentsAmount.ToString
                                    approvedSAmount = Replace(approvedSAmount, vbCrLf, "")
                                    xSavedAuth = XmlReader.Create(New IO.StringReader(SavedCardResponse.ToString()))

                                    ' Partial approval on the saved card: e.g. 120.00 requested
                                    ' against 90.00 approved sets colAmount to 90.00, shows the
                                    ' dialog and stops the save.
                                    If r.Item("colAmount") > approvedSAmount Then
                                        Dim OptionsMsgBox As TransactionMessage = New TransactionMessage("This card is only approved for - $" & approvedSAmount & " -  You can void the transaction, or adjust payments.", "Void", "Adjust Payments")
                                        AddHandler OptionsMsgBox.OptionA, AddressOf Me.void
                                        AddHandler OptionsMsgBox.OptionB, AddressOf Me.AdjustPayment
                                        _AmountApproved = approvedSAmount
                                        r.Item("colAmount") = _AmountApproved
                                        OptionsMsgBox.ShowDialog()
                                        Exit Function
                                    End If

                                Else
                                    ' Same approval-code prompt as the other paths; the force call
                                    ' uses the saved-card amount and this save's receipt number.
                                    If SavedCardTransactionResultSeverity = "Transaction not completed" And SavedCardTransactionResultDescription = "002  Call" Then

                                        Dim OptionsMsgBox As TransactionMessage = New TransactionMessage("Declined. Call credit card issuer for approval code.", "Cancel", "Enter Approval Code")
                                        AddHandler OptionsMsgBox.OptionA, AddressOf Me.void
                                        AddHandler OptionsMsgBox.OptionB, AddressOf Me.ForceTransaction
                                        OptionsMsgBox.ShowDialog()
                                        If Force Then

                                            If swglobals.gXChargeSignature Then
                                                'FORCE TRANSACTION - PROMPT FOR SIGNATURE
                                                localXMLFile = "/TRANSACTIONTYPE:Force /LOCKTRANTYPE /AMOUNT:" + SavedCardAmount.ToString + " /LOCKAMOUNT /USERID:" + XUserId + " /PASSWORD:" + XPassword _
                                                                        + " /RECEIPT:" + receiptNumber.ToString + " /LOCKRECEIPT /CLERK:" + swglobals.gnEmployeeId.ToString + " /LOCKCLERK /STAYONTOP /SMARTAUTOPROCESS /AUTOCLOSE /HIDEMAINMENU /SMALLWINDOW /TOOLBAREXITBUTTON /EXITWITHESCAPEKEY" _
                                                                        + " /NORESULTDIALOG /PARTIALAPPROVALSUPPORT:T /PROMPTSIGNATURE /DISPLAYSIGNATURE:T /SAVESIGNATURE /XMLRESULTFILE"
                                                XC_eXpressLink(Me.Handle, localXMLFile, SavedCardResponse)
                                            Else
                                                'FORCE TRANSACTION
                                                localXMLFile = "/TRANSACTIONTYPE:Force /LOCKTRANTYPE /AMOUNT:" + SavedCardAmount.ToString + " /LOCKAMOUNT /USERID:" + XUserId + " /PASSWORD:" + XPassword _
                                                                        + " /RECEIPT:" + receiptNumber.ToString + " /LOCKRECEIPT /CLERK:" + swglobals.gnEmployeeId.ToString + " /LOCKCLERK /STAYONTOP /SMARTAUTOPROCESS /AUTOCLOSE /HIDEMAINMENU /SMALLWINDOW /TOOLBAREXITBUTTON /EXITWITHESCAPEKEY" _
                                                                        + " /NORESULTDIALOG /PARTIALAPPROVALSUPPORT:T /XMLRESULTFILE"
                                                XC_eXpressLink(Me.Handle, localXMLFile, SavedCardResponse)
                                            End If

                                            ' The force result comes from GetResult; anything but
                                            ' SUCCESS clears Force and ends the save.
                                            r.Item("colResult") = Replace(swglobals.GetResult(SavedCardResponse.ToString()), vbCrLf, "")
                                            If Not (r.Item("colResult") = "SUCCESS" Or r.Item("colResult") = "SUCCESS ") Then
                                                Force = False
                                                Exit Function
                                            End If
                                            SavedCardTransactionResultSeverity = "SUCCESS"
                                            xSavedAuth = XmlReader.Create(New IO.StringReader(SavedCardResponse.ToString()))

                                            xSavedAuth.ReadToFollowing("APPROVALCODE")
                                            ApprovalCode = xSavedAuth.ReadElementContentAsString
                                            r.Item("colApprovalCode") = ApprovalCode
                                            r.Item("colApprovalCode") = Replace(r.Item("colApprovalCode"), vbCrLf, "")

                                            xSavedAuth = XmlReader.Create(New IO.StringReader(SavedCardResponse.ToString()))
                                            xSavedAuth.ReadToFollowing("XCTRANSACTIONID")
                                            SavedPaymentMessageNumber = xSavedAuth.ReadElementContentAsString
                                            r.Item("colTransactionId") = SavedPaymentMessageNumber
                                            r.Item("colTransactionId") = Replace(r.Item("colTransactionId"), vbCrLf, "")


                                            xSavedAuth = XmlReader.Create(New IO.StringReader(SavedCardResponse.ToString()))
                                            xSavedAuth.ReadToFollowing("ACCOUNT")
                                            r.Item("colAccount") = xSavedAuth.ReadElementContentAsString
                                            r.Item("colAccount") = Replace(r.Item("colAccount"), vbCrLf, "")

                                            xSavedAuth = XmlReader.Create(New IO.StringReader(SavedCardResponse.ToString()))
                                            xSavedAuth.ReadToFollowing("ACCOUNTTYPE")
                                            r.Item("colDescription") = xSavedAuth.ReadElementContentAsString
                                            r.Item("colDescription") = Replace(r.Item("colDescription"), vbCrLf, "")

                                            xSavedAuth = XmlReader.Create(New IO.StringReader(SavedCardResponse.ToString()))
                                            xSavedAuth.ReadToFollowing("APPROVEDAMOUNT")
                                            Dim ForceApprovedSAmount As String = xSavedAuth.ReadElementContentAsString

                                            xSavedAuth = XmlReader.Create(New IO.StringReader(SavedCardResponse.ToString()))
                                            ' Reset after a successful force so the next decline
                                            ' needs its own choice.
                                            Force = False
                                            SavedCardTransactionResultSeverity = ""

                                        Else

                                            ' Unlike the debit and credit paths, declining the
                                            ' force shows the severity and the description in two
                                            ' message boxes before the save stops.
                                            MessageBox.Show("Result: " + SavedCardTransactionResultSeverity)
                                            MessageBox.Show("Description: " + SavedCardTransactionResultDescription)

                                            Exit Function
                                        End If
                                    ElseIf SavedCardTransactionResultSeverity = "Transaction not completed" And SavedCardTransactionResultDescription = "001  Decline" Then
                                        ' 001  Decline on a saved card offers void or an alternate
                                        ' payment, then the save stops.
                                        Dim OptionsMsgBox As TransactionMessage = New TransactionMessage("This card is not approved for - $" & r.Item("colAmount").ToString & " -  You can void the transaction, or choose an alternate payment method.", "Void", "Choose Alternate Payment")
                                        AddHandler OptionsMsgBox.OptionA, AddressOf Me.void
                                        AddHandler OptionsMsgBox.OptionB, AddressOf Me.AlternatePayment
                                        OptionsMsgBox.ShowDialog()
                                        Exit Function
                                    ElseIf SavedCardTransactionResultSeverity = "Transaction not completed" And SavedCardTransactionResultDescription = "010  Invalid Expiration Date" Then
                                        ' 010  Invalid Expiration Date gets its own message, and
                                        ' the save stops.
                                        MsgBox("Invalid Expiration Date")
                                        Exit Function
                                    ElseIf SavedCardTransactionResultSeverity = "Transaction not completed" And (SavedCardTransactionResultDescription <> "001  Decline" Or SavedCardTransactionResultDescription <> "002  Call") Then
                                        ' Any other incomplete result shows both texts before
                                        ' stopping.
                                        MessageBox.Show("Result: " + SavedCardTransactionResultSeverity)
                                        MessageBox.Show("Description: " + SavedCardTransactionResultDescription)
                                        Exit Function
                                    End If
                                End If
                            End If
                        Else
                            ' Only a message: the row stays uncharged and the loop moves on to the
                            ' next row.
                            MsgBox("There is no X-Charge Account ID on this card.")
                        End If
                    End If

                End If

                ' With gXChargeEnabled False, the listed card, online, other, bad-debt and debit
                ' rows are only added to the non-cash total; nothing is sent to XC_eXpressLink for
                ' them.
                If swglobals.gXChargeEnabled = False Then
                    If r.Item("colDescription") = "Visa" Or _
                        r.Item("colDescription") = "Mastercard" Or _
                        r.Item("colDescription") = "American Express" Or _
                        r.Item("colDescription") = "Discover" Or _
                        r.Item("colDescription") = "Online Payment" Or _
                        r.Item("colDescription") = "Other" Or _
                        r.Item("colDescription") = "Bad Debt" Or _
                        r.Item("colDescription") = "Debit" Then
                        NonCashPayment = NonCashPayment + r.Item("colAmount")
                        ApprovalFlag = "SUCCESS"
                    End If
                End If

            Next
            'Gather the total charged amounts for each payment type
            Me.AddCardAmmounts()
            'ADD UP TOTAL PAYMENT AMOUNT

            TotalPaymentAmount = amountPaidCard + CashPayment + NonCashPayment
            ' Cleared once it has been added into TotalPaymentAmount. Example: 50.00 on cards,
            ' 20.00 cash and 30.00 by check give 100.00.
            Me.amountPaidCard = Nothing
            'Notify the user if the transaction did not satisfy the total payment amount owed.
            If IsXCClientRunning() = 0 And ApprovalFlag = "SUCCESS" Then
                ' Path taken when IsXCClientRunning returns 0 and at least one row was approved or
                ' counted: no prompt, and the save goes on.
                totalDue = txtTotalDue.Text
                totalDue = Replace(totalDue, "$", "")
            Else
                ' A Decimal set to Nothing is 0, so an empty Total Due field leaves it at 0 and
                ' the prompt below is skipped.
                Dim decTotalDue As Decimal = Nothing
                If txtTotalDue.Text <> "" Then
                    decTotalDue = CType(txtTotalDue.Text, Decimal)
                End If

                ' Only a positive total due asks. Example: 40.00 still due with no approved or
                ' counted row asks whether to save, and No ends the save; zero or a negative value
                ' saves without asking.
                If Convert.ToDouble(decTotalDue) > 0 Then
                    ' Answering Yes does nothing here and falls through to SavePayment.
                    If MessageBox.Show("This transaction is not completed. Do you wish to save Payment Window?", "Incomplete Transaction", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                    Else
                        Exit Function
                    End If
                End If
            End If
            ' Reached only when no earlier branch stopped the save; the diagnosis pointers are
            ' updated after it, and only when DiagnosisPointersUpdated is set.
            SavePayment()
            If DiagnosisPointersUpdated Then UpdateVisitDiagnosisPointers()

            ' The audit text is built from both grids, billed codes first and payments second,
            ' after the card branches have filled in results, approval codes and account types.
            PaymentAudit = Me.BuildPaymentAudit(Me.fgBilledCodes) + vbCrLf + Me.BuildPaymentAudit(Me.fgPayments)
            ' An audit row is written only when the text differs from PrevAudit, so a save that
            ' left both grids unchanged adds no audit entry.
            If PrevAudit <> PaymentAudit Then
                Dim actionString As String = "Process Transaction"
                Dim MOption As String = "A"
                ' When editing, the action becomes Edit Transaction with option M, and the text
                ' holds both versions as Reversed: followed by the old text, then Processed:
                ' followed by the new one; otherwise it is Process Transaction with option A.
                If _EditingTransation = True Then
                    actionString = "Edit Transaction"
                    MOption = "M"
                    PaymentAudit = "Reversed: " & PrevAudit & vbCrLf & " Processed: " & PaymentAudit
                End If
                ' AuditInsert receives the screen, patient, case and visit ids together with the
                ' action, the audit text, the literal Payments and the option letter.
                swglobals.AuditInsert(Me.ZScreenId, Me._PatientId, Me._CaseId, _VisitId, actionString, PaymentAudit, "Payments", "", MOption)
            End If
        Else
            ' Without a fee profile nothing in the grid is charged, counted or saved.
            MessageBox.Show("You must have a fee profile selected.")
        End If

    End Function


#End Region

End Class
