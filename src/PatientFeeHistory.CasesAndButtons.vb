' Loads the patient's cases into cmbCases and records each case's insurance id and pay type in
' CaseInsurInfo, which UsingInsurance and DontFileToInsuranceOverride later scan. The button and
' menu handlers read the selected fee-history grid row (Payment_Id, CaseId, FeeProfileId,
' appointmentid) and open PatientPayment or ReportViewer windows. Payment windows opened from the
' grid or New button have their Populate event wired to this form's Populate, so the grid can be
' reloaded from there. A FeeProfileId of -1 marks an insurance payment row, which viewing, receipt
' printing and editing refuse. The insurance lookups only see cases that loadCases has already
' added.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports Melralin.Solutions.swWindowControls
Imports melralin.solutions.swdbhelper
Imports melralin.solutions.globals
Imports Melralin.Solutions.swfunctions
Imports Melralin.Solutions.swinksupport
Imports Melralin.Solutions.swZoomImage
Imports C1.Win
Imports SchedulerShared
Imports C1.Win.C1FlexGrid

Partial Public Class PatientFeeHistory
    Inherits Melralin.Solutions.swfrmStandard.swfrmStandard


    ''' <summary>
    ''' Each reader row appends to aCaseId and CaseInsurInfo, but only cmbCases is cleared here, so
    ''' those two lists keep whatever entries they already held.
    ''' </summary>
    Private Sub loadCases()
        Dim sday As String
        Dim sCaseDescription As String
        Dim sCaseDiagnosis As String
        Dim iCount As Integer
        Dim iCurrentIndex As Integer = -1
        Dim iFirstCaseIndex As Integer = -1
        cmbCases.Items.Clear()

        iCount = 0

        ' iFirstCaseIndex is handed to GetLatestCase and stays -1 unless that call sets it; it is
        ' matched against case ids below.
        If gFeeHistoryLatestCase = True Then
            GetLatestCase(iFirstCaseIndex)
        End If


        Dim s As String = ""
        Dim dr As SqlDataReader

        ' Grouping gives one row per case, with MIN(visit_date) as its earliest visit. The LEFT
        ' JOINs keep cases that have no type or no visits, and such a case gets a null visit_date.
        ' ORDER BY 1 DESC lists the highest case id first.
        s = " SELECT a.case_id, b.description case_desc, case_description, insurance_id, pay_type, min(d.visit_date) visit_date  "
        s += " FROM cases a "
        s += " LEFT JOIN case_type b ON a.case_type_id = b.case_type_id "
        s += " LEFT JOIN visits d ON a.patient_id = d.patient_id and a.case_id = d.case_id "

        s += " WHERE a.patient_id = " & _PatientId.ToString
        s += " GROUP BY a.case_id, b.description, case_description, insurance_id, pay_type "

        s += " ORDER BY 1 DESC "



        dr = dbHelper.ExecuteReader(gDBConnection1, _
                                             CommandType.Text, s)

        While dr.Read()

            aCaseId.Add(intNullToEmpty(dr.Item(0)))
            sCaseDescription = sNullToEmpty(dr.Item("case_desc"))
            sCaseDiagnosis = sNullToEmpty(dr.Item("case_description"))

            ' The diagnosis text is preferred and the case type description is the fallback,
            ' giving entries such as "Low back pain,  First Visit: <date>".
            If sCaseDiagnosis <> "" Then
                sday = sCaseDiagnosis
            Else
                sday = sCaseDescription
            End If

            ' A case with no visits has a null visit_date and gets no "First Visit" suffix.
            If dtNullToEmpty(dr.Item("visit_date")) <> Date.MinValue Then
                sday = sday & ",  First Visit: " & dr.Item("visit_date")
            End If

            ' The integer and the string are compared after Visual Basic converts one to the
            ' other. The matching row's combo position is kept and _CaseId is set to that case.
            If iFirstCaseIndex = dr.GetInt32(0).ToString() Then
                iCurrentIndex = iCount
                _CaseId = intNullToEmpty(dr.Item(0))
            End If

            cmbCases.Items.Add(sday)

            Dim Info As CaseInsInfo
            Info.CaseId = intNullToEmpty(dr.Item(0))
            Info.InsuranceId = intNullToEmpty(dr.Item("insurance_id"))
            Info.PayType = sNullToEmpty(dr.Item("pay_type"))

            CaseInsurInfo.Add(Info)

            iCount += 1
        End While
        dr.Close()

        ' A blank entry always follows the case entries.
        cmbCases.Items.Add("")
        ' A selection is made only when a positive case id was found. If no row matched,
        ' iCurrentIndex is still -1, which leaves the combo with no selection.
        If iFirstCaseIndex > 0 Then
            cmbCases.SelectedIndex = iCurrentIndex
        End If
    End Sub


    ''' <summary>
    ''' Returns True as soon as any entry for the case has an insurance id above zero and a pay type
    ''' that is neither empty nor "Cash". A case with no entries returns False.
    ''' </summary>
    Private Function UsingInsurance(ByVal CaseId As Integer) As Boolean
        Dim i As Integer
        Dim CurInfo As CaseInsInfo
        For i = 0 To CaseInsurInfo.Count - 1
            CurInfo = CaseInsurInfo(i)
            If CurInfo.CaseId = CaseId Then
                If CurInfo.InsuranceId > 0 And CurInfo.PayType <> "" And CurInfo.PayType <> "Cash" Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' The insurance id comes from the last qualifying entry for the case, under the same test
    ''' UsingInsurance applies. The result is True only when an override matches that insurance and
    ''' the CPT code with DontFileToInsurance = "Y". For example, case 12 on insurance 5 with CPT 99
    ''' needs an override (5, 99, "Y"). A case with no qualifying entry leaves InsuranceId at 0 and
    ''' returns False.
    ''' </summary>
    Private Function DontFileToInsuranceOverride(ByVal CaseId As Integer, ByVal CptCodeId As Integer) As Boolean
        Dim CurInfo As CaseInsInfo
        Dim Override As InsuranceCopayOverride

        Dim i As Integer
        Dim InsuranceId As Integer
        For i = 0 To CaseInsurInfo.Count - 1
            CurInfo = CaseInsurInfo(i)
            If CurInfo.CaseId = CaseId Then
                If CurInfo.InsuranceId > 0 And CurInfo.PayType <> "" And CurInfo.PayType <> "Cash" Then
                    InsuranceId = CurInfo.InsuranceId
                End If
            End If
        Next
        Dim ReturnValue As Boolean
        If InsuranceId > 0 Then
            For i = 0 To InsuranceDontFileOverrides.Count - 1
                Override = InsuranceDontFileOverrides(i)
                If Override.InsuranceId = InsuranceId And Override.CptCodeId = CptCodeId And Override.DontFileToInsurance = "Y" Then
                    ReturnValue = True
                End If
            Next

            If ReturnValue Then
                Return True
            End If

            Return False
        Else
            Return False
        End If
    End Function
    Private Sub pbViewDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbViewDetails.Click
        Dim PaymentId As String
        Dim CaseId As String
        Dim FeeProfileId As String
        Dim CPTCodeId As String

        ' Row 0 is the grid's header row, so a value of 0 or less means no data row is selected.
        If fgFeeHistory.Row <= 0 Then
            MessageBox.Show("Please select a row to view the details.")
            Exit Sub
        End If

        If fgFeeHistory(fgFeeHistory.Row, "FeeProfileId") = -1 Then
            MessageBox.Show("Please select a row that is not an insurance payment to view the details.")
            Exit Sub
        End If

        PaymentId = fgFeeHistory(fgFeeHistory.Row, "Payment_Id").ToString
        CaseId = fgFeeHistory(fgFeeHistory.Row, "CaseId").ToString
        FeeProfileId = fgFeeHistory(fgFeeHistory.Row, "FeeProfileId").ToString
        ' The appointmentid column is what gets passed to PatientPayment as the CPT code id.
        CPTCodeId = fgFeeHistory(fgFeeHistory.Row, "appointmentid").ToString


        ' The arguments match the edit path except that the sixth flag is False here.
        Dim rf As New PatientPayment(_PatientId, CaseId, FeeProfileId, PaymentId, CPTCodeId, False, False)
        AddHandler rf.Populate, AddressOf Me.Populate
        CenterWindowInTab(rf)
        rf.Show()

    End Sub

    Private Sub pbNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbNew.Click


        ' The case is preset only when the form was opened from the scheduler with an appointment
        ' case. Otherwise case 0 is passed, along with zero fee profile, payment and CPT ids.
        Dim iCaseId As Integer = 0
        If gCallFromScheduler Then
            If _AppointmentCaseId > 0 Then
                iCaseId = _AppointmentCaseId
            End If
        End If


        Dim rf As New PatientPayment(_PatientId, iCaseId, 0, 0, 0, False, False)
        AddHandler rf.Populate, AddressOf Me.Populate
        CenterWindowInTab(rf)
        rf.Show()
    End Sub

    Private Sub cbUseDates_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbUseDates.CheckedChanged
        ' Change events raised while the form is still loading are ignored, which leaves the
        ' pickers as they are.
        If bLoadComplete = False Then
            Exit Sub
        End If
        If cbUseDates.Checked = True Then
            dtpFromDate.Enabled = True
            dtpToDate.Enabled = True
        Else
            dtpToDate.Enabled = False
            dtpFromDate.Enabled = False
        End If
    End Sub

    Private Sub pbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        Populate()
    End Sub
    Private Sub SwButtonGeneric1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Every id is zero and no Populate handler is attached, so closing this window does not
        ' refresh the grid.
        Dim rf As New PatientPayment(0, 0, 0, 0, 0, False, False)
        CenterWindowInTab(rf)
        rf.Show()

    End Sub

    Private Sub pbViewAppointments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbViewAppointments.Click
        Dim rf As New ViewAppointments(_PatientId)
        CenterWindowInTab(rf)
        rf.Show()
    End Sub

    Private Sub pbtestcheckin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CreateChiroWriteCheckin(_PatientId, 0, 2, 1, 20, 1, "In", Nothing, Nothing)
    End Sub

    Private Sub pbPrintHistory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrintHistory.Click
        Dim rv As ReportViewer
        If MessageBox.Show("This report will print the currently listed items. Would you like to continue?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

            Dim sBeginDate As String = ""
            Dim sEndDate As String = ""
            Dim dTotalPaid As Decimal = 0
            ' The "u" format begins with "yyyy-MM-dd", and the first 10 characters keep just that
            ' date. Without a date range both strings stay empty.
            If cbUseDates.Checked Then
                sBeginDate = dtpFromDate.Value.Date.ToString("u").Substring(0, 10)
                sEndDate = dtpToDate.Value.Date.ToString("u").Substring(0, 10)
            End If

            ' The total passed as paid also includes the other balance.
            dTotalPaid = txtTotalPaid.Value + txtOtherBalance.Value

            ' The other balance and the filter text are placed in globals before the ReportViewer
            ' is constructed, rather than passed as arguments.
            gTempDecimal1 = txtOtherBalance.Value
            gTempString1 = cmbFilter.Text

            rv = New ReportViewer(ReportViewer.ReportType.FeeHistoryPatientDetail, _PatientId, 0, 0, sBeginDate, sEndDate, _CaseId, fgFeeHistory, Nothing, txtTotalDue.Value, dTotalPaid, txtTotalBalance.Value)

            CenterWindowInTab(rv)
            rv.Show()
        End If
    End Sub

    Private Sub pbPrintAllReceipt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrintAllReceipt.Click
        Dim rv As ReportViewer

        ' The insurance-row check runs only when a data row is selected.
        If fgFeeHistory.Row > 0 AndAlso fgFeeHistory(fgFeeHistory.Row, "FeeProfileId") = -1 Then
            MessageBox.Show("Please select a row that is not an insurance payment to print a receipt.")
            Exit Sub
        End If

        If cbUseDates.Checked = False Then
            ' The test is on RowSel, but the payment id is read from Row. One receipt is printed
            ' for that payment.
            If fgFeeHistory.RowSel > 0 Then
                If (fgFeeHistory(fgFeeHistory.Row, "Payment_Id") Is Nothing) = False Then
                    Dim iPaymentId As Integer = CInt(fgFeeHistory(fgFeeHistory.Row, "Payment_Id"))
                    Dim rvr As ReportViewer = New ReportViewer(iPaymentId)
                    CenterWindowInTab(rvr)
                    rvr.Show()
                End If
            Else
                MessageBox.Show("Please select a receipt before proceeding.")

            End If
        Else
            Dim sBeginDate As String = ""
            Dim sEndDate As String = ""
            If cbUseDates.Checked Then
                sBeginDate = dtpFromDate.Value.Date.ToString("u").Substring(0, 10)
                sEndDate = dtpToDate.Value.Date.ToString("u").Substring(0, 10)
            End If

            ' With a date range, all receipts for the patient within it are printed, whatever row
            ' is selected.
            rv = New ReportViewer(_PatientId, sBeginDate, sEndDate)

            CenterWindowInTab(rv)
            rv.Show()
        End If
    End Sub


    Private Sub miEditTransaction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miEditTransaction.Click

        ' The guards run in a fixed order: a row must be selected, it must not be reversed, and
        ' its claim must not be generated unless the security flag allows it. Only after all three
        ' does the user get the confirmation prompt.
        If fgFeeHistory.Row <= 0 Then
            MessageBox.Show("Please select a row before trying to Edit a transaction.")
            Exit Sub
        End If

        If fgFeeHistory(fgFeeHistory.Row, "reversed") = "Y" Then
            MessageBox.Show("This transaction has already been reversed.")
            Exit Sub
        End If


        If fgFeeHistory(fgFeeHistory.Row, "ClaimGenerated") = "Y" And gSecurityAllowEditTransactionsAlways = False Then
            MessageBox.Show("This transaction has already been generated to a claim and cannot be edited.  You must remove the claim to edit this transaction.")
            Exit Sub
        End If

        If MessageBox.Show("Are you sure you wish to edit the selected transaction?", "Confirm Edit", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) <> Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If


        Dim PaymentId As String = fgFeeHistory(fgFeeHistory.Row, "Payment_Id").ToString
        Dim CaseId As String = fgFeeHistory(fgFeeHistory.Row, "CaseId").ToString
        Dim FeeProfileId As String = fgFeeHistory(fgFeeHistory.Row, "FeeProfileId").ToString
        Dim CPTCodeId As String = fgFeeHistory(fgFeeHistory.Row, "appointmentid").ToString

        Dim bIsCreditCardPayment As Boolean = False
        Dim curRow As Row
        ' Every data row that shares the selected payment id is scanned. Rows with no description
        ' are skipped before the approval code is checked.
        For Each curRow In fgFeeHistory.Rows
            If curRow.Index > 0 Then
                If curRow("Payment_Id").ToString = PaymentId Then
                    If curRow("Description") Is Nothing Then Continue For
                    ' With XCharge enabled, a row counts as a card payment if its description
                    ' contains "Credit" or "Debit" but not "Prepaid Credit", or if it has a
                    ' non-empty approval code. The first hit shows the warning once and stops the
                    ' scan.
                    If gXChargeEnabled = True And curRow("Description").ToString.Contains("Prepaid Credit") = False And ((curRow("Description").ToString.Contains("Credit") Or curRow("Description").ToString.Contains("Debit")) Or (curRow("ApprovalCode") <> "")) Then
                        MessageBox.Show("This transaction contains Credit card payments.  The charges can be modified however the payment portian cannot be edited.  If the payment is wrong then it needs to be reversed and run again.")
                        bIsCreditCardPayment = True
                        Exit For ' If we find a credit card record then we display the warning message and exit the loop
                    End If
                End If
            End If
        Next

        Dim rf As New PatientPayment(_PatientId, CaseId, FeeProfileId, PaymentId, CPTCodeId, True, False)
        ' The card flag and the row's ClaimGenerated value are set on the window before it is
        ' shown.
        rf.EditingCreditCardPayment = bIsCreditCardPayment
        rf.ClaimGenerated = fgFeeHistory(fgFeeHistory.Row, "ClaimGenerated")
        AddHandler rf.Populate, AddressOf Me.Populate
        CenterWindowInTab(rf)
        rf.Show()

    End Sub

End Class
