' Builds and maintains a patient's fee-history grid (fgFeeHistory). It appends insurance
' distribution rows from insurance_payment_distribution, works out a running balance over the grid
' rows, picks the context menu for a right-clicked row, and gathers charge and diagnosis data to
' open a DXPointing form. Row styles ("PaymentRow", "InsPaymentRow", "MiscNoteRow" or none) are
' the shared state: the routines that add rows set them, and the mouse handler and balance
' calculation branch on them. Named columns such as "total", "Payment_Id", "FeeProfileId" and
' "paymentdt" carry values between these steps.
Imports melralin.solutions.swfrmStandard
Imports melralin.solutions.globals
Imports melralin.solutions.swdbhelper
Imports C1.Win.C1FlexGrid
Imports swfrmStandardSave
Imports clsSave
Imports System.Drawing.Printing
Imports clsThreads
Imports Melralin.Solutions.SwInkControls
Imports C1.CalcEngine
Imports SchedulerGlobals
Imports System.Drawing
Imports System.Drawing.Drawing2D


Partial Public Class PatientFeeHistory
    Inherits melralin.solutions.swfrmStandard.swfrmStandard

#Region "Data Members"

#End Region

    ''' <summary>
    ''' Reads every distribution record for one payment. Grid rows are appended only when
    ''' InsTransOrder is exactly "Within Payment"; any other value reads the records without adding
    ''' rows.
    ''' </summary>
    Private Sub GetPaymentTransactions(ByRef RunningTotal As Decimal, ByVal PaymentId As Integer, ByVal InsTransOrder As String, ByRef TotalPaid As Decimal, ByVal CalcLevel As Integer)

        Dim rowH As Row
        Dim Amount As Decimal
        Dim iPatResp As Decimal
        Dim iDr As SqlClient.SqlDataReader
        Dim DistrTransCode, DistrTransfer, DistrFromRef As String
        Dim sSQL As String

        DistrTransfer = ""
        DistrFromRef = ""

        sSQL = "select distrib_dt, transfer_to, trans_code, trans_amt, description, cpt_code,orig_payment_id "
        sSQL = sSQL & " from insurance_payment_distribution b "
        sSQL = sSQL & " where payment_id = " & PaymentId.ToString
        iDr = dbHelper.ExecuteReader(gDBConnection2, CommandType.Text, sSQL)

        Do While iDr.Read
            DistrTransCode = sNullToEmpty(iDr.Item("trans_code"))
            DistrTransfer = sNullToEmpty(iDr.Item("transfer_to"))
            ' Index 3 is trans_amt in the select list above (distrib_dt 0, transfer_to 1,
            ' trans_code 2), so reordering those columns changes which value is read here.
            Amount = decNullToZero(iDr.Item(3))

            If InsTransOrder = "Within Payment" Then
                rowH = Me.fgFeeHistory.Rows.Add
                rowH.AllowMerging = True
                Me.fgFeeHistory(rowH.Index, 0) = dtNullToEmpty(iDr.Item("distrib_dt")).ToShortDateString
                Me.fgFeeHistory(rowH.Index, 1) = sNullToEmpty(iDr.Item("cpt_code"))
                If DistrTransfer <> "" Then
                    ' Columns 3 to 5 hold one text, merged at the next step; code "X" with
                    ' transfer "Y" shows as "X Y", and an empty transfer shows "X" alone.
                    Me.fgFeeHistory.GetCellRange(rowH.Index, 3, rowH.Index, 5).Data = DistrTransCode & " " & DistrTransfer
                Else
                    Me.fgFeeHistory.GetCellRange(rowH.Index, 3, rowH.Index, 5).Data = DistrTransCode
                End If
                Me.fgFeeHistory.MergedRanges.Add(Me.fgFeeHistory.GetCellRange(rowH.Index, 3, rowH.Index, 5))
                rowH("total") = Amount
                ' Payment_Id is 0 on these rows, whereas GetInsuranceDetails stores the
                ' distribution id in the same column.
                rowH("Payment_Id") = 0
                rowH.Style = Me.fgFeeHistory.Styles("InsPaymentRow")
            End If

            If CalcLevel > 0 Then
            Else

                If DistrTransCode = "TransferInsWriteoff" Or DistrTransCode = "TransferPatWriteoff" Then
                End If

                If DistrTransCode <> "PatientResp" And DistrTransCode <> "PatientDeductible" And DistrTransCode <> "PatientCoIns" And (DistrTransfer = "" Or DistrTransfer = "Writeoff") Then
                End If
            End If

        Loop
        ' Closing the reader releases gDBConnection2 so another reader can be opened on it.
        iDr.Close()

    End Sub

    Private Sub fgFeeHistory_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles fgFeeHistory.BeforeMouseDown

        ' Row 0 is the header, so a value of 0 or below means no data row is current.
        If Me.fgFeeHistory.Row <= 0 Then
            Exit Sub
        End If

        ' A FeeProfileId of -1 removes the menu whatever button was pressed.
        If Me.fgFeeHistory.Item(Me.fgFeeHistory.Row, "FeeProfileId") = -1 Then
            Me.fgFeeHistory.ContextMenu = Nothing
            Exit Sub
        End If

        ' Only a right button changes the menu; other buttons leave the current menu assignment in
        ' place.
        If e.Button = MouseButtons.Right Then
            If Not Me.fgFeeHistory.Rows(Me.fgFeeHistory.Row).Style Is Nothing Then
                If Me.fgFeeHistory.Rows(Me.fgFeeHistory.Row).Style.Name = "InsPaymentRow" Then
                    ' Insurance rows whose merged text contains "Adjustment" or "Writeoff" get
                    ' ContextMenu3. Other insurance rows fall through and end up with no menu at
                    ' the style check below.
                    If Me.fgFeeHistory.Item(Me.fgFeeHistory.Row, 3).ToString.IndexOf("Adjustment") <> -1 Then
                        Me.fgFeeHistory.ContextMenu = Me.ContextMenu3
                        Exit Sub
                    ElseIf Me.fgFeeHistory.Item(Me.fgFeeHistory.Row, 3).ToString.IndexOf("Writeoff") <> -1 Then
                        Me.fgFeeHistory.ContextMenu = Me.ContextMenu3
                        Exit Sub
                    End If
                End If
            End If

            ' ContextMenu1 is reused for every row, so these items are hidden first and shown
            ' again only when the current row qualifies.
            Me.miAdjustAllocated.Visible = False
            Me.miShowDistribution.Visible = False
            Me.miMembershipPrepaid.Visible = False

            If Not Me.fgFeeHistory.Rows(Me.fgFeeHistory.Row).Style Is Nothing Then
                If Me.fgFeeHistory.Rows(Me.fgFeeHistory.Row).Style.Name = "MiscNoteRow" Or Me.fgFeeHistory.Rows(Me.fgFeeHistory.Row).Style.Name = "InsPaymentRow" Then
                    Me.fgFeeHistory.ContextMenu = Nothing
                    Exit Sub
                Else
                    Me.fgFeeHistory.ContextMenu = Me.ContextMenu1
                End If
            Else
                Me.fgFeeHistory.ContextMenu = Me.ContextMenu1
            End If
            If Not Me.fgFeeHistory.ContextMenu Is Nothing Then
                If Not Me.fgFeeHistory.Rows(Me.fgFeeHistory.Row).Style Is Nothing Then
                    If Me.fgFeeHistory.Item(Me.fgFeeHistory.Row, "FeeProfileId") <> Nothing Then
                        ' Payment rows with a FeeProfileId other than -1 offer the
                        ' allocated-amount adjustment and the distribution view.
                        If (Me.fgFeeHistory.Rows(Me.fgFeeHistory.Row).Style.Name = "PaymentRow" And Me.fgFeeHistory.Item(Me.fgFeeHistory.Row, "FeeProfileId") <> -1) Then
                            Me.miAdjustAllocated.Text = "Adjust Allocated Amount"
                            Me.miAdjustAllocated.Visible = True
                            Me.miShowDistribution.Visible = True
                        End If
                    End If
                Else
                    ' Unstyled rows (the ones CalcRunningBalance adds to the balance) reuse the
                    ' same menu item, renamed to adjust balances.
                    Me.miAdjustAllocated.Text = "Adjust Balances"
                    Me.miAdjustAllocated.Visible = True
                End If

                ' Any row that keeps ContextMenu1 also shows the prepaid option when it is linked
                ' to a membership bill id above zero.
                If Me.fgFeeHistory.Item(Me.fgFeeHistory.Row, "patient_membership_bill_id") > 0 Then
                    Me.miMembershipPrepaid.Visible = True
                End If
            End If
        Else
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Before opening the diagnosis-pointing form, it checks that a row is selected, not reversed
    ''' and not yet on a claim. It finds the visit for the row's patient, case and date, requires at
    ''' least one diagnosis on it, then merges the payment's charge lines with the visit's charges.
    ''' </summary>
    Private Sub miDiagnosisPointing_Click(sender As System.Object, e As System.EventArgs) Handles miDiagnosisPointing.Click

        If Me.fgFeeHistory.Row <= 0 Then
            MessageBox.Show("Please select a row before trying to perform diagnosis pointing.")
        ElseIf Me.fgFeeHistory.Item(Me.fgFeeHistory.Row, "reversed") = "Y" Then
            MessageBox.Show("This transaction has already been reversed.")
        ElseIf Me.fgFeeHistory.Item(Me.fgFeeHistory.Row, "ClaimGenerated") = "Y" Then
            MessageBox.Show("This transaction has already been generated to a claim and cannot be modified.  You must first remove the claim to perform diagnosis pointing.")
        Else
            Dim i As Integer
            Dim j As Integer
            Dim iDr As SqlClient.SqlDataReader
            Dim VisitId As Integer
            Dim sSortOrder As String
            Dim sSQL As String = ""
            Dim ChargeId As Integer
            Dim PaymentDate As Date
            Dim FCharge As New swGlobals.structChargeDiagPointing
            Dim TCharge As New swGlobals.structChargeDiagPointing
            Dim CheckTrans As New swGlobals.structChargeDiagPointing
            Dim bFound As Boolean
            Dim DataArrayChargeItems As New ArrayList
            Dim DataArrayVisitCharges As New ArrayList
            Dim DXPForm As DXPointing

            sSortOrder = ""

            PaymentDate = CDate(Me.fgFeeHistory.Item(Me.fgFeeHistory.Row, "paymentdt"))

            sSQL = "select visit_id from visits where patient_id = " & _PatientId.ToString
            sSQL = sSQL & " and case_id = " & Me.fgFeeHistory.Item(Me.fgFeeHistory.Row, "CaseId").ToString
            ' The "u" format begins with yyyy-MM-dd, so its first ten characters compare
            ' visit_date by day and ignore the time of the payment.
            sSQL = sSQL & " and visit_date = '" & PaymentDate.ToString("u").Substring(0, 10) & "'"

            iDr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
            ' Only the first matching visit is used; if none matches, VisitId stays 0 and the
            ' check below stops.
            If iDr.Read() Then
                VisitId = intNullToEmpty(iDr.Item(0))
            End If
            iDr.Close()
            If VisitId <= 0 Then
                MessageBox.Show("A visit has not been created for this transaction date.  Diagnosis pointing cannot be done until a visit has been created for this date.", "DX Pointing", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' j holds the diagnosis count here and is reused as a loop index further down.
            sSQL = "select count(*) from phys_exam_diagnosis where visit_id = " & VisitId.ToString
            iDr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
            If iDr.Read Then
                j = intNullToEmpty(iDr.Item(0))
            End If
            iDr.Close()
            If j = 0 Then
                MessageBox.Show("No diagnosis has been entered for this date of service.  Diagnosis pointing cannot be done until diagnosis are entered.", "DX Pointing", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' Payment lines keep their detail_id order, and each starts flagged as not found on
            ' the visit charges until a match clears the flag.
            sSQL = "select a.cpt_code_id, b.cpt_code, b.alternate_code, b.description, a.units, b.type "
            sSQL = sSQL & " from patient_payment_detail a,cpt_codes b "
            sSQL = sSQL & " where payment_id = " & Me.fgFeeHistory.Item(Me.fgFeeHistory.Row, "Payment_Id").ToString & " and a.cpt_code_id = b.cpt_code_id "
            sSQL = sSQL & " order by detail_id "

            iDr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
            Do While iDr.Read
                FCharge = New swGlobals.structChargeDiagPointing
                FCharge.CptCodeId = intNullToEmpty(iDr.Item("cpt_code_id"))
                FCharge.Code = sNullToEmpty(iDr.Item("cpt_code"))
                FCharge.AltCode = sNullToEmpty(iDr.Item("alternate_code"))
                FCharge.Description = sNullToEmpty(iDr.Item("description"))
                FCharge.Type = sNullToEmpty(iDr.Item("type"))
                FCharge.ItemCount = intNullToEmpty(iDr.Item("units"))
                FCharge.NotFoundOnVisitCharges = True

                DataArrayChargeItems.Add(FCharge)
            Loop
            iDr.Close()

            ' The setting decides how visit charges are ordered: "Key" orders by charge_id, and
            ' any other value, including no row, orders by cpt_code (column 2).
            sSQL = "select charges_sort_order from system_settings "
            iDr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
            If iDr.Read Then
                sSortOrder = sNullToEmpty(iDr.Item("charges_sort_order"))
            End If
            iDr.Close()

            sSQL = "select a.cpt_code_id, b.cpt_code, b.alternate_code, b.description, a.item_count, icd_1, icd_2, icd_3, icd_4, provider_id, group_charge, b.type " _
            & " from phys_exam_charges a,cpt_codes b " _
            & " where visit_id = " & VisitId.ToString & " and a.cpt_code_id = b.cpt_code_id "

            If sSortOrder = "Key" Then
                sSQL = sSQL & " order by charge_id "
            Else
                sSQL = sSQL & " order by 2 "
            End If
            iDr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
            Do While iDr.Read
                FCharge = New swGlobals.structChargeDiagPointing
                FCharge.CptCodeId = intNullToEmpty(iDr.Item("cpt_code_id"))
                FCharge.Code = sNullToEmpty(iDr.Item("cpt_code"))
                FCharge.AltCode = sNullToEmpty(iDr.Item("alternate_code"))
                FCharge.Description = sNullToEmpty(iDr.Item("description"))
                FCharge.Type = sNullToEmpty(iDr.Item("type"))
                FCharge.ItemCount = sNullToEmpty(iDr.Item("item_count"))
                FCharge.ICD1 = intNullToEmpty(iDr.Item("icd_1"))
                FCharge.ICD2 = intNullToEmpty(iDr.Item("icd_2"))
                FCharge.ICD3 = intNullToEmpty(iDr.Item("icd_3"))
                FCharge.ICD4 = intNullToEmpty(iDr.Item("icd_4"))
                DataArrayVisitCharges.Add(FCharge)
            Loop
            iDr.Close()

            ' Each payment line takes its ICD pointers from visit charges with the same
            ' cpt_code_id. The inner loop does not stop at a match, so the last one wins: if visit
            ' charges 0 and 3 share the code, the pointers come from charge 3.
            For i = 0 To DataArrayChargeItems.Count - 1
                j = 0
                FCharge = CType(DataArrayChargeItems(i), swGlobals.structChargeDiagPointing)
                If Not FCharge.ResolvedOnce Then
                    Do While j < DataArrayVisitCharges.Count
                        TCharge = CType(DataArrayVisitCharges(j), swGlobals.structChargeDiagPointing)
                        If FCharge.CptCodeId = TCharge.CptCodeId Then
                            FCharge.NotFoundOnVisitCharges = False
                            FCharge.ICD1 = TCharge.ICD1
                            FCharge.ICD2 = TCharge.ICD2
                            FCharge.ICD3 = TCharge.ICD3
                            FCharge.ICD4 = TCharge.ICD4
                            ' The updated item is stored back at index i so the list holds the
                            ' copied pointers and the cleared flag.
                            DataArrayChargeItems(i) = FCharge
                        End If
                        j = j + 1
                    Loop
                End If
            Next

            ' Visit charges whose code matches no list entry are appended and flagged as missing
            ' from the charge screen. The inner loop reads the growing Count, so if code 20
            ' appears twice on the visit but not on the payment, only the first copy is appended.
            For i = 0 To DataArrayVisitCharges.Count - 1
                j = 0
                bFound = False
                FCharge = CType(DataArrayVisitCharges(i), swGlobals.structChargeDiagPointing)
                Do While j < DataArrayChargeItems.Count
                    TCharge = CType(DataArrayChargeItems(j), swGlobals.structChargeDiagPointing)
                    If FCharge.CptCodeId = TCharge.CptCodeId Then bFound = True
                    j = j + 1
                Loop
                If Not bFound Then
                    FCharge.NotFoundOnChargeScreen = True
                    DataArrayChargeItems.Add(FCharge)
                End If
            Next

            ' The form gets the visit, date and merged list, plus the patient and case from the
            ' selected row.
            DXPForm = New DXPointing(2, _
                                VisitId, _
                                PaymentDate, _
                                DataArrayChargeItems)
            DXPForm.PatientId = Me._PatientId
            DXPForm.CaseId = CInt(Me.fgFeeHistory.Item(Me.fgFeeHistory.Row, "CaseId"))
            ' The form is shown modeless, so this handler returns as soon as it opens.
            CenterWindowInTab(DXPForm)
            DXPForm.Show()

        End If

    End Sub


    ''' <summary>
    ''' Any change of the checkbox rebuilds the whole grid instead of reordering rows in place.
    ''' </summary>
    Private Sub cbReverseOrder_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbReverseOrder.CheckedChanged
        Call Populate()
    End Sub

    ''' <summary>
    ''' Walks from the last row up to row 1, so each Balance is the net of its own row and every row
    ''' below it. With a charge of 100 at the bottom and a payment of 40 above it, the balances are
    ''' 100 and then 60.
    ''' </summary>
    Private Sub CalcRunningBalance()

        Dim Total, RunningTotal, Amount, TempAmount, TempTotal As Decimal
        Dim rowH As Row
        Dim RowCounter As Integer

        ' A grid holding only the header row has nothing to total.
        If Me.fgFeeHistory.Rows.Count = 1 Then
            Exit Sub
        End If
        For RowCounter = Me.fgFeeHistory.Rows.Count - 1 To 1 Step -1

            rowH = Me.fgFeeHistory.Rows(RowCounter)
            ' Unstyled rows count as charges and raise the balance by their total.
            If rowH.Style Is Nothing Then
                Amount = CDec(rowH("total"))
                RunningTotal = RunningTotal + Amount
                rowH("Balance") = RunningTotal
            ElseIf rowH.Style.Name = "PaymentRow" Then
                ' Prepaid credit rows are skipped entirely: they neither change the running total
                ' nor receive a Balance.
                If rowH(3).ToString.IndexOf("Prepaid Credit") = -1 Then
                    Amount = CDec(rowH("total"))
                    ' A Refund value of "" or "Y" subtracts the total. Any other value leaves the
                    ' running total unchanged but still writes the Balance.
                    If rowH("Refund") = "" Then
                        RunningTotal = RunningTotal - Amount
                    ElseIf rowH("Refund") = "Y" Then
                        RunningTotal = RunningTotal - Amount
                    End If
                    rowH("Balance") = RunningTotal
                End If
            ElseIf rowH.Style.Name = "InsPaymentRow" Then
            End If


        Next

    End Sub


    ''' <summary>
    ''' Returns the case of the patient's most recent payment, breaking ties on the same date by the
    ''' higher payment_id. With no payments, ReturnCaseId keeps the caller's value.
    ''' </summary>
    Private Sub GetLatestCase(ByRef ReturnCaseId As Integer)

        Dim iDr As SqlClient.SqlDataReader
        Dim CaseDt As Date
        Dim PaymentDt As Date
        Dim LastCaseDt As Date
        Dim CaseId As Integer
        Dim PaymentId As Integer
        Dim sSQL As String

        sSQL = "select case_id, payment_dt, payment_id  from patient_payment " & _
                " where patient_id = " & Me._PatientId.ToString & _
                " order by payment_dt desc, payment_id desc"

        iDr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
        If iDr.Read Then
            ReturnCaseId = intNullToEmpty(iDr.Item(0))
        End If

        iDr.Close()

    End Sub

    ''' <summary>
    ''' Appends one insurance row for each distribution of a single payment detail line, leaving out
    ''' transaction codes according to the filter combo box.
    ''' </summary>
    Private Sub GetInsuranceDetails(ByVal PaymentId As Integer, ByVal DetailId As Integer)

        Dim rowH As Row
        Dim Amount As Decimal
        Dim iPatResp As Decimal
        Dim iDr As SqlClient.SqlDataReader
        Dim DistrTransCode, DistrTransfer, DistrFromRef As String
        Dim sSQL As String

        DistrTransfer = ""
        DistrFromRef = ""

        ' The global flag switches the date source to the insurance payment's payment_date,
        ' aliased as distrib_dt so the reads below stay the same.
        If gFeeHistoryInsDetailPaymentDt Then
            sSQL = "select b.payment_date distrib_dt, a.transfer_to, a.trans_code, a.trans_amt, a.description, a.cpt_code, a.orig_payment_id,insurance_payment_distrib_id "
            sSQL = sSQL & " from insurance_payment_distribution a, insurance_payments b "
            sSQL = sSQL & " where a.payment_id = " & PaymentId.ToString & " and a.detail_id = " & DetailId.ToString
            sSQL = sSQL & " and a.insurance_payment_id = b.insurance_payment_id "
        Else
            sSQL = "select distrib_dt, transfer_to, trans_code, trans_amt, description, cpt_code,orig_payment_id,insurance_payment_distrib_id "
            sSQL = sSQL & " from insurance_payment_distribution b "
            sSQL = sSQL & " where payment_id = " & PaymentId.ToString & " and detail_id = " & DetailId.ToString
        End If
        ' Each filter drops a set of codes. "Include Ins Only" also drops patient-side codes,
        ' while "(+)" keeps PatCoPayment, PatientDeductible, PatientCoIns and PatientResp. Any
        ' other filter text adds no exclusion.
        If Me.cmbFilter.Text = "Include Details" Or Me.cmbFilter.Text = "Include Extended+Details" Then
            sSQL = sSQL & " and trans_code not in ('IncreasePatBalance','DecreasePatBalance','TransferCurrIns','TransferPatWriteoff') "
        End If
        If Me.cmbFilter.Text = "Include Ins Only" Then
            sSQL = sSQL & " and trans_code not in ('PatCoPayment','TransferPatient','PatientDeductible','PatientCoIns','PatientResp','PatientPayment','IncreasePatBalance','DecreasePatBalance','TransferCurrIns','TransferPatWriteoff') "
        End If
        If Me.cmbFilter.Text = "Include Ins Only(+)" Then
            sSQL = sSQL & " and trans_code not in ('TransferPatient','PatientPayment','IncreasePatBalance','DecreasePatBalance','TransferCurrIns','TransferPatWriteoff') "
        End If


        iDr = dbHelper.ExecuteReader(gDBConnection2, CommandType.Text, sSQL)
        Do While iDr.Read
            ' The translated text is what BeforeMouseDown searches for "Adjustment" or "Writeoff"
            ' when it picks a menu.
            DistrTransCode = TranslateTransCode(sNullToEmpty(iDr.Item("trans_code")))
            DistrTransfer = sNullToEmpty(iDr.Item("transfer_to"))
            Amount = decNullToZero(iDr.Item(3))

            rowH = Me.fgFeeHistory.Rows.Add
            rowH.AllowMerging = True
            Me.fgFeeHistory(rowH.Index, 0) = dtNullToEmpty(iDr.Item("distrib_dt")).ToShortDateString
            ' Column 0 shows the short date text, while "paymentdt" keeps the full date value for
            ' code that reads the row later.
            Me.fgFeeHistory.Item(rowH.Index, "paymentdt") = dtNullToEmpty(iDr.Item("distrib_dt"))
            Me.fgFeeHistory(rowH.Index, 1) = sNullToEmpty(iDr.Item("cpt_code"))
            If DistrTransfer <> "" Then
                ' A "Writeoff" transfer shows the code alone; any other target is appended after a
                ' space.
                If DistrTransfer = "Writeoff" Then
                    Me.fgFeeHistory.GetCellRange(rowH.Index, 3, rowH.Index, 5).Data = DistrTransCode
                Else
                    Me.fgFeeHistory.GetCellRange(rowH.Index, 3, rowH.Index, 5).Data = DistrTransCode & " " & DistrTransfer
                End If
            Else
                Me.fgFeeHistory.GetCellRange(rowH.Index, 3, rowH.Index, 5).Data = DistrTransCode
            End If
            Me.fgFeeHistory.MergedRanges.Add(Me.fgFeeHistory.GetCellRange(rowH.Index, 3, rowH.Index, 5))
            rowH("total") = Amount
            ' Payment_Id holds the distribution id on these rows, not a payment id.
            rowH("Payment_Id") = intNullToEmpty(iDr.Item("insurance_payment_distrib_id"))
            rowH.Style = Me.fgFeeHistory.Styles("InsPaymentRow")

        Loop
        iDr.Close()

    End Sub

End Class
