' Reverses a selected payment from the patient fee history grid and supports the screen's audit,
' return, case-filter and balance features. The reversal handler checks the selected row, asks for
' confirmation twice and sends each card line of the payment to the card processor through
' XC_eXpressLink. It stops if any card reversal fails. It then undoes per-row effects (returned
' flags, membership visits, membership bills, stock quantities), marks the payment reversed,
' writes an audit record and reloads the grid with Populate. ReverseTransaction sends the xUserId
' and XPassword fields, which GetXChargeAccount loads, so that method has to run before a card
' reversal.
Imports System.Data.SqlClient
Imports System.Text
Imports melralin.Solutions.swWindowControls
Imports melralin.Solutions.swClinicalDecisions
Imports melralin.solutions.globals.swglobals
Imports melralin.solutions.swdbhelper


Partial Public Class PatientFeeHistory

    Inherits swfrmStandard.swfrmStandard

#Region " Windows Form Designer generated code "

#If False Then ' declared once, in PatientFeeHistory.vb
    <System.Runtime.InteropServices.DllImport("XCClient.dll")> Public Shared Sub XC_eXpressLink(ByVal hHandle As IntPtr, ByVal Parameters As String, ByVal Result As System.Text.StringBuilder)
    End Sub
#End If

#End Region


    ''' <summary>
    ''' The guard checks read the selected grid row before any confirmation is shown. Any early
    ''' return leaves bPerformedReversal False.
    ''' </summary>
    Private Sub miReverseTransaction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miReverseTransaction.Click
        Dim rRow As C1.Win.C1FlexGrid.Row
        Dim input As String = ""
        Dim PaymentId As String
        Dim sSql As String
        Dim AppointmentId As Integer
        ' Holds the membership ids already credited in this reversal, so visits_left is raised at
        ' most once per membership even when several rows of the payment share it.
        Dim aPatientMembership As New ArrayList
        Dim nOffset As Decimal
        ' Reset to 1 for each membership row and handed to CheckModifyUnits only when the row has
        ' more than one unit. The value it holds is then added back to visits_left.
        Dim nVisitsUsed As Integer = 1

        ' Cleared first so that code reading it after this handler sees True only when the final
        ' marking step finished.
        bPerformedReversal = False

        If fgFeeHistory.Row <= 0 Then
            MessageBox.Show("Please select a row before trying to Reverse a transaction.")
            Return
        End If

        If fgFeeHistory.Item(fgFeeHistory.Row, "reversed") = "Y" Then
            MessageBox.Show("This transaction has already been reversed.")
            Return
        End If

        ' bSkipClaimGeneratedCheck lets a reversal go ahead even when the row is already on a
        ' claim; without it, claimed rows are refused here.
        If fgFeeHistory.Item(fgFeeHistory.Row, "ClaimGenerated") = "Y" And Not bSkipClaimGeneratedCheck Then
            MessageBox.Show("This transaction has already been generated to a claim and cannot be reversed.  You must remove the claim to reverse this transaction.")
            Return
        End If


        ' Both dialogs must be answered Yes; answering No to either leaves the handler without
        ' changing anything.
        If MessageBox.Show("Are you sure you wish to reverse the selected transaction?", "Confirm Reversal", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
            If MessageBox.Show("Are you sure you wish to reverse the selected transaction?  This will reverse the transaction from the system.", "Confirm Reversal", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                If fgFeeHistory.Row > 0 Then
                    ' Kept as a string because it is compared against grid cells and concatenated
                    ' into the SQL statements below.
                    PaymentId = fgFeeHistory(fgFeeHistory.Row, "Payment_id").ToString
                    AppointmentId = fgFeeHistory(fgFeeHistory.Row, "appointmentid")
                    ' The card lines go to the processor before anything is written, so a declined
                    ' void or return leaves the transaction as it was.
                    For Each rRow In fgFeeHistory.Rows
                        ' Every grid row that shares the payment id is checked, not only the
                        ' selected row.
                        If rRow("Payment_Id") = PaymentId Then
                            If gXChargeEnabled Then
                                ' Only card lines reach the processor: cash, check, write-off and
                                ' prepaid-credit payments and returns are excluded, as are rows
                                ' that carry units. Rows without a transaction id or total are
                                ' excluded too.
                                If Not rRow("Description") = "Payment - Cash" And Not rRow("Description") = "Payment - Check" And Not rRow("Description") = "Payment - WriteOff" And Not rRow("Description") = "Payment - Prepaid Credit" And Not rRow("Description") = "Return - Cash" And Not rRow("Description") = "Return - Check" And Not rRow("Description") = "Return - WriteOff" And Not rRow("Description") = "Return - Prepaid Credit" And rRow("Payment_Id") = PaymentId And rRow("Units") = Nothing And Not rRow("TransactionId") = Nothing And Not rRow("Total") = Nothing Then
                                    If (Not rRow("total").ToString.Contains("Patient")) Then
                                        'Void or return

                                        If Not ReverseTransaction(rRow("total"), gnEmployeeId.ToString, gnEmployeeId.ToString, rRow("TransactionId"), rRow("colDate"), rRow("Description")) Then
                                            ' The return happens before any database update, so
                                            ' the payment stays unreversed. Card lines of the same
                                            ' payment that were handled earlier in this loop have
                                            ' already gone to the processor.
                                            MessageBox.Show("The card processor did not reverse the card payment, so the transaction was not reversed.")
                                            Return
                                        End If

                                    End If


                                End If
                            End If
                        End If
                    Next
                    'Lets go through and reverse the units for this payment if necessary
                    For Each rRow In fgFeeHistory.Rows
                        If rRow("Payment_Id") = PaymentId Then
                            ' Row 0 is the grid's header row and is skipped.
                            If rRow.Index > 0 Then
                                If Not rRow("parent_detail_id") = Nothing Then
                                    If Not rRow("parent_detail_id") = 0 Then
                                        ' Clears the returned mark on the original detail line
                                        ' this row points to, so that line counts as not returned
                                        ' again.
                                        sSql = "UPDATE patient_payment_detail SET returned = NULL WHERE detail_id = " & rRow("parent_detail_id").ToString
                                        DBHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSql)
                                    End If
                                End If

                                If Not rRow("patient_membership_id") = Nothing Then
                                    If rRow("patient_membership_id") > 0 Then
                                        'reverse the visits left
                                        nVisitsUsed = 1
                                        If IsNumeric(rRow("units")) Then
                                            If rRow("units") > 1 Then
                                                ' Only rows with more than one unit go through
                                                ' CheckModifyUnits; single-unit rows keep
                                                ' nVisitsUsed at 1.
                                                Call CheckModifyUnits(rRow("patient_membership_id"), rRow("units"), nVisitsUsed)
                                            End If
                                        End If
                                        If Not aPatientMembership.Contains(rRow("patient_membership_id")) Then
                                            ' Example: rows for membership 12 with nVisitsUsed 1
                                            ' and then 3 add only 1, because the id is recorded on
                                            ' the first row and later rows for it are skipped.
                                            sSql = "update patient_membership set visits_left = visits_left + " & nVisitsUsed.ToString & "  where patient_membership_id = " & rRow("patient_membership_id").ToString
                                            DBHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSql)
                                            aPatientMembership.Add(rRow("patient_membership_id"))
                                        End If
                                    End If
                                End If


                                If Not rRow("patient_membership_bill_id") = Nothing And Not rRow.Style Is Nothing Then
                                    ' Only rows styled as PaymentRow that carry a membership bill
                                    ' id are treated as membership bill payments.
                                    If rRow.Style.Name = "PaymentRow" Then
                                        nOffset = rRow("total")
                                        ' Example: a row total of 50 sets the bill to 'Not Paid'
                                        ' and lowers amt_paid by 50, with a null amt_paid treated
                                        ' as 0.
                                        sSql = "update patient_membership_bill set status = 'Not Paid', amt_paid = isnull(amt_paid,0) - " & nOffset.ToString & " where patient_membership_bill_id = " & rRow("patient_membership_bill_id").ToString & "; "
                                        ' Takes back the visits the bill granted: the membership's
                                        ' visits_allowed plus bonus_given, nulls as 0. Example:
                                        ' allowed 10, bonus 2 and visits_left 5 give -7.
                                        sSql = sSql & "update patient_membership set visits_left = visits_left -  (select IsNull(b.visits_allowed, 0) + isNULL(b.bonus_given,0) from membership b where membership_id = (select b.membership_id  from patient_membership_bill a, patient_membership b  where patient_membership_bill_id = " & rRow("patient_membership_bill_id").ToString & " and a.patient_membership_id = b.patient_membership_id) )  where patient_membership_id = (select patient_membership_id from patient_membership_bill where patient_membership_bill_id = " & rRow("patient_membership_bill_id").ToString & "); "
                                        ' Runs in the same batch after the subtraction and raises
                                        ' a negative balance to 0, so the -7 above is stored as 0.
                                        sSql = sSql & " UPDATE patient_membership  SET visits_left = 0  where patient_membership_id = (select patient_membership_id from patient_membership_bill where patient_membership_bill_id = " & rRow("patient_membership_bill_id").ToString & ") And visits_left < 0; "
                                        DBHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSql)
                                    End If
                                End If


                                If (IsNumeric(rRow("units"))) Then
                                    ' Puts sold items back in stock: rows with a code id and a
                                    ' positive unit count pass both to
                                    ' ReturnWindow.IncreaseItemQty.
                                    If rRow("codeId") > 0 And rRow("units") > 0 Then
                                        Call ReturnWindow.IncreaseItemQty(rRow("codeId"), rRow("units"))
                                    End If
                                End If
                            End If

                        End If
                    Next

                    ' The card reversals and the per-row membership, bill and stock updates above
                    ' have already run by this point. An exception here is reported,
                    ' bPerformedReversal stays False, and Populate still reloads the grid.
                    Try
                        ' The reversal time comes from dbo.offsetdate with gTimeOffset, and the
                        ' update is limited to this patient and payment id.
                        sSql = "update patient_payment set reversed = 'Y', reversal_dt = dbo.offsetdate(" & gTimeOffset.ToString & ") where patient_id = " & _PatientId.ToString & " and payment_id = " & PaymentId & " "

                        DBHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSql)

                        'Now remove the payment from the appointment
                        sSql = "update appointments set payment_id=null where appointment_id = " & AppointmentId.ToString
                        ' AppointmentId was read from the selected row before the loops ran.
                        DBHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSql)

                        'Delete any deductibles for this payment
                        sSql = "delete from  patient_deductibles where patient_id = " & _PatientId.ToString & " and payment_id = " & PaymentId.ToString
                        DBHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSql)

                        ReversePatientPayment(_PatientId, PaymentId)
                        ' The audit text is built from the grid before Populate reloads it. The
                        ' Payment_Id cell is converted to the Integer parameter.
                        input = BuildPaymentAudit(fgFeeHistory.Item(fgFeeHistory.Row, "Payment_Id"))
                        AuditInsert(ZScreenId, _PatientId, gnCurrentCaseId, gnCurrentVisitId, "Reverse Transaction", input, "Payments", "", "D")
                        ' Set only after every statement in the Try has finished; an exception at
                        ' any step leaves it False.
                        bPerformedReversal = True
                    Catch ex As Exception
                        MessageBox.Show("The transaction could not be marked as reversed: " & ex.Message)
                    End Try
                    ' Runs whether or not the Try succeeded, so the grid shows whatever the
                    ' database now holds.
                    Call Populate()

                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' The user and password sent come from GetXChargeAccount. Returns whether the processor
    ''' answered SUCCESS.
    ''' </summary>
    Private Function ReverseTransaction(ByVal amount As String, ByVal receipt As String, ByVal clerk As String, ByVal transactionID As String, ByVal dt As Date, ByVal description As String) As Boolean

        Dim input As String = ""
        ' A same-day transaction is voided unless it is a DEBIT payment; older transactions and
        ' debit payments are sent as a Return. Example: a credit card payment dated yesterday goes
        ' down the Return branch.
        If dt = Date.Today And Not description = "Payment - DEBIT" Then
            ' Each value is followed by its LOCK switch. The credentials come from the xUserId and
            ' XPassword fields.
            input = "/TRANSACTIONTYPE:Void /LOCKTRANTYPE /AMOUNT:" & amount & " /LOCKAMOUNT /RECEIPT:" & receipt & " /LOCKRECEIPT /CLERK:" & clerk & " /LOCKCLERK /XCTRANSACTIONID:" & transactionID & " /LOCKXCTRANSACTIONID /STAYONTOP /SMARTAUTOPROCESS /AUTOCLOSE /HIDEMAINWINDOW /HIDEMAINMENU /SMALLWINDOW /TOOLBAREXITBUTTON /EXITWITHESCAPEKEY /USERID:" & xUserId & " /PASSWORD:" & XPassword & " /XMLRESULTFILE"
            ' The DLL writes its reply into this buffer, which has a capacity of 2000 characters.
            Dim Result As New System.Text.StringBuilder(2000)
            XC_eXpressLink(Me.Handle, input, Result)
            ' GetResult pulls the status from the reply. Only "SUCCESS" after trimming counts as
            ' success; any other text returns False.
            Return GetResult(Result.ToString).Trim = "SUCCESS"
        Else
            Dim input2 As String = "/TRANSACTIONTYPE:Return /LOCKTRANTYPE /AMOUNT:" & amount & " /LOCKAMOUNT /RECEIPT:" & receipt & " /LOCKRECEIPT /CLERK:" & clerk & " /LOCKCLERK /XCTRANSACTIONID:" & transactionID & " /LOCKXCTRANSACTIONID /STAYONTOP /SMARTAUTOPROCESS /AUTOCLOSE /HIDEMAINWINDOW /HIDEMAINMENU /SMALLWINDOW /TOOLBAREXITBUTTON /EXITWITHESCAPEKEY /USERID:" & xUserId & " /PASSWORD:" & XPassword & " /XMLRESULTFILE"
            Dim Result2 As New System.Text.StringBuilder(2000)
            XC_eXpressLink(Me.Handle, input2, Result2)
            Return GetResult(Result2.ToString).Trim = "SUCCESS"
        End If
    End Function
    Private Sub ReverseTransactionDebit(ByVal amount As String, ByVal receipt As String, ByVal clerk As String, ByVal transactionID As String, ByVal dt As String)

    End Sub

    Private Sub MarkedReversed()
        Dim rRow As C1.Win.C1FlexGrid.Row

        For Each rRow In fgFeeHistory.Rows
            ' Colors rows that are marked reversed and have an empty Code.
            If rRow("reversed") = "Y" And rRow("Code") = "" Then

                rRow.Style.BackColor = Color.Pink
            End If

        Next

    End Sub

    Private Function BuildPaymentAudit(ByVal PaymentId As Integer) As String
        Dim sRet As String = ""
        Dim i As Integer

        i = 1
        ' Starts at 1 to skip the header row and walks every row, joining the audit line of each
        ' row for the payment with CRLF. The result is empty if no row matches.
        While i < fgFeeHistory.Rows.Count
            If fgFeeHistory(i, "Payment_Id") = PaymentId Then
                If sRet = "" Then
                    sRet = BuildAuditLine(i)
                Else
                    sRet = sRet & vbCrLf & BuildAuditLine(i)
                End If
            End If
            i += 1
        End While
        Return sRet
    End Function

    ''' <summary>
    ''' Builds a comma-separated summary of one row: columns 0–3 as-is, column 4 labelled units,
    ''' column 5 labelled amt, then the tax and total columns by name. Empty cells are left out.
    ''' </summary>
    Private Function BuildAuditLine(ByVal RowNum As Integer) As String
        Dim sResult As String = ""

        If fgFeeHistory(RowNum, 0) <> Nothing Then
            If Not fgFeeHistory(RowNum, 0).ToString = "" Then
                sResult = sResult & fgFeeHistory(RowNum, 0).ToString & ","
            End If
        End If

        If fgFeeHistory(RowNum, 1) <> Nothing Then
            If Not fgFeeHistory(RowNum, 1).ToString = "" Then
                sResult = sResult & fgFeeHistory(RowNum, 1).ToString & ","
            End If
        End If

        If fgFeeHistory(RowNum, 2) <> Nothing Then
            If Not fgFeeHistory(RowNum, 2).ToString = "" Then
                sResult = sResult & fgFeeHistory(RowNum, 2).ToString & ","
            End If
        End If

        If fgFeeHistory(RowNum, 3) <> Nothing Then
            If Not fgFeeHistory(RowNum, 3).ToString = "" Then
                sResult = sResult & fgFeeHistory(RowNum, 3).ToString & ","
            End If
        End If

        If fgFeeHistory(RowNum, 4) <> Nothing Then
            If Not fgFeeHistory(RowNum, 4).ToString = "" Then
                ' Example: cells "Exam", units 2, amt 40 and total 80 give "Exam,units: 2,amt:
                ' 40,total: 80" once the trailing comma is removed.
                sResult = sResult & "units: " & fgFeeHistory(RowNum, 4).ToString & ","
            End If
        End If

        If fgFeeHistory(RowNum, 5) <> Nothing Then
            If Not fgFeeHistory(RowNum, 5).ToString = "" Then
                sResult = sResult & "amt: " & fgFeeHistory(RowNum, 5).ToString & ","
            End If
        End If

        If fgFeeHistory(RowNum, "tax") <> Nothing Then
            If Not fgFeeHistory(RowNum, "tax").ToString = "" Then
                sResult = sResult & "tax: " & fgFeeHistory(RowNum, "tax").ToString & ","
            End If
        End If

        If fgFeeHistory(RowNum, "total") <> Nothing Then
            If Not fgFeeHistory(RowNum, "total").ToString = "" Then
                sResult = sResult & "total: " & fgFeeHistory(RowNum, "total").ToString & ","
            End If
        End If


        ' Every appended value ends with a comma, so the last character is dropped; an empty
        ' result is returned as is.
        If Not sResult = "" Then
            sResult = sResult.Substring(0, sResult.Length - 1)
        End If

        Return sResult

    End Function

    Private Sub cbIncludeReversed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbIncludeReversed.CheckedChanged


        ' The grid is rebuilt so the checkbox's include-reversed setting takes effect.
        Call Populate()
    End Sub

    Private Sub GetXChargeAccount()

        Dim rData As SqlDataReader
        Dim sSQL As String
        ' Reads the processor credentials from account row 1. If no row is found, xUserId and
        ' XPassword keep their earlier values.
        sSQL = "SELECT xc_user, xc_password FROM xcharge_account WHERE xcharge_account_id = 1"
        rData = DBHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
        Do While rData.Read
            ' Database nulls become empty strings through sNullToEmpty.
            xUserId = sNullToEmpty(rData.Item("xc_user"))
            XPassword = sNullToEmpty(rData.Item("xc_password"))


        Loop
        rData.Close()

    End Sub

    Private Sub miReturnItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miReturnItem.Click
        If fgFeeHistory.Row <= 0 Then
            MessageBox.Show("Please select a row before trying to Return an item.")
            Return
        End If
        ' Unlike reversal, this check has no bypass flag.
        If fgFeeHistory.Item(fgFeeHistory.Row, "ClaimGenerated") = "Y" Then
            MessageBox.Show("This transaction has already been generated to a claim and cannot be returned.  You must remove the claim to return items in this transaction.")
            Return
        End If
        Dim rws As New ReturnWindow(fgFeeHistory(fgFeeHistory.Row, "Payment_Id"))
        ' Wired so the return window can make this screen reload its grid after items are
        ' returned.
        AddHandler rws.Populate, AddressOf Populate
        Call CenterWindowInTab(rws)
        rws.Show()
    End Sub


    Private Sub cmbCases_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCases.SelectedIndexChanged
        ' Ignored until bLoadComplete is set, so filling the combo box during load does not
        ' trigger a refresh.
        If bLoadComplete Then
            If cmbCases.Text <> "" Then
                ' aCaseId is indexed in step with the combo box items; an empty selection means
                ' case 0.
                _CaseId = aCaseId.Item(cmbCases.SelectedIndex)
            Else
                _CaseId = 0
            End If
            pbRefresh.PerformClick()
        End If

    End Sub
    ''' <summary>
    ''' PaymentIds is a comma-separated list placed inside IN (...). Balances are summed over this
    ''' patient's claims linked to any listed payment whose calc_level is 0.
    ''' </summary>
    Private Sub GetInsuranceTotals(ByVal PaymentIds As String)
        Dim rData As SqlClient.SqlDataReader
        Dim sSQL As String
        Dim nInsBal As Decimal
        Dim nPatBal As Decimal
        Dim nPaymentId As Integer = 1
        sSQL = "select sum(ins_balance), sum(pat_balance) " & _
                " from patient_claims " & _
                " where patient_id = " & _PatientId.ToString & _
                " and claim_id in (select claim_id from patient_claims_payments a, patient_payment b where a.payment_id in (" & PaymentIds & ") and a.payment_id = b.payment_id and b.calc_level = 0)"
        rData = DBHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
        Do While rData.Read
            ' SUM returns NULL when no claim matches, and decNullToZero turns that into 0.
            nInsBal = decNullToZero(rData.Item(0))
            nPatBal = decNullToZero(rData.Item(1))
        Loop
        rData.Close()
        ' Adds to the current box values instead of replacing them. Example: insurance 120 added
        ' to an existing 10 shows 130.
        txtInsOwes.Value += nInsBal
        txtPatientOwes.Value += nPatBal

    End Sub
End Class
