Imports System.Data.SqlClient
Imports melralin.solutions.globals.swglobals
Imports melralin.solutions.swdbhelper

Partial Public Class PatientFeeHistory
    Inherits melralin.solutions.swfrmStandard.swfrmStandard

    ''' <summary>
    ''' Sets up the empty lists that LoadComplete fills and draws the five status mark images once
    ''' for the life of the form. Two of the images hold two dots, so they are twice as wide as the
    ''' others.
    ''' </summary>
    Public Sub New(ByVal pnPatientId As Integer)
        MyBase.New()
        InitializeComponent()
        _PatientId = pnPatientId
        aCaseId = New ArrayList
        CaseInsurInfo = New ArrayList
        InsuranceDontFileOverrides = New ArrayList
        PatientOwesImage = MarkImage(Color.Red)
        InsuranceOwesImage = MarkImage(Color.Blue)
        ClaimNotGeneratedImage = MarkImage(Color.Gold)
        CombinedNotGenPatOwes = MarkImage(Color.Gold, Color.Red)
        CombinedInsOwesPatOwes = MarkImage(Color.Blue, Color.Red)
        cmbFilter.LoadComboBox()
    End Sub

    ''' <summary>
    ''' The order matters. loadCases must fill CaseInsurInfo before the loop reads it, and the
    ''' overrides must be loaded before Populate draws the grid. bLoadComplete is set only after
    ''' Populate.
    ''' </summary>
    Public Overrides Function LoadComplete(ByVal bnew As Boolean) As Boolean
        GetXChargeAccount()
        loadCases()
        For Each Info As CaseInsInfo In CaseInsurInfo
            ' A case whose InsuranceId is 0 or below has no insurer, so it loads no overrides.
            If Info.InsuranceId > 0 Then
                Dim aOverrides As ArrayList = Nothing
                LoadDontFileOverrides(Info.InsuranceId, aOverrides)
                ' Overrides from every insured case go into one list in case order. Nothing is
                ' removed, so two cases sharing an insurer add that insurer's overrides twice.
                InsuranceDontFileOverrides.AddRange(aOverrides)
            End If
        Next
        Populate()
        bLoadComplete = True
        ' The handler is called directly, with the checkbox as sender and empty arguments. Its
        ' logic therefore runs once after loading, even though the box was never clicked.
        cbUseDates_CheckedChanged(cbUseDates, EventArgs.Empty)
        Return True
    End Function

    ' status marks of the charge lines: one dot per state
    Private Function MarkImage(ByVal ParamArray aColors() As Color) As Image
        ' Each colour gets a 10-pixel-wide cell, so one colour gives a 10 by 10 bitmap and two
        ' colours give 20 by 10.
        Dim bmp As New Bitmap(10 * aColors.Length, 10)
        Using g As Graphics = Graphics.FromImage(bmp)
            For i As Integer = 0 To aColors.Length - 1
                Using b As New SolidBrush(aColors(i))
                    ' Each dot is an 8-pixel circle inset 1 pixel in its cell. With two colours
                    ' the second dot starts at x = 11.
                    g.FillEllipse(b, 10 * i + 1, 1, 8, 8)
                End Using
            Next
        End Using
        ' The Graphics and brushes are disposed, but the bitmap is returned live and kept by the
        ' caller.
        Return bmp
    End Function

    ''' <summary>
    ''' Under "Ins Pmts After Trans": the insurance payments and adjustments posted to the payment,
    ''' one line per kind, right after its transaction.
    ''' </summary>
    Private Sub GetInsuranceDetailsSum(ByVal PaymentId As Integer)
        ' There is one row per transaction code, holding its summed amount and latest distribution
        ' date. ORDER BY 3 sorts those rows by that date, earliest first. Codes outside the seven
        ' listed never appear.
        For Each aRow As Object() In ReadRows(gDBConnection2, "SELECT trans_code, SUM(trans_amt), MAX(distrib_dt) FROM insurance_payment_distribution WHERE payment_id = @payment_id " &
                "AND trans_code IN ('PrimInsPayment','PrimInsAdjust','SecInsPayment','SecInsAdjust','TerInsPayment','TerInsAdjust','TransferInsWriteoff') GROUP BY trans_code ORDER BY 3",
                New SqlParameter("@payment_id", PaymentId))
            Dim rowH As C1.Win.C1FlexGrid.Row = fgFeeHistory.Rows.Add
            rowH.AllowMerging = True
            fgFeeHistory(rowH.Index, 0) = dtNullToEmpty(aRow(2)).ToShortDateString
            fgFeeHistory(rowH.Index, "paymentdt") = dtNullToEmpty(aRow(2))
            ' The translated code is written across columns 3 to 5 and then merged. The row must
            ' allow merging for the merged range to show as one cell.
            fgFeeHistory.GetCellRange(rowH.Index, 3, rowH.Index, 5).Data = TranslateTransCode(sNullToEmpty(aRow(0)))
            fgFeeHistory.MergedRanges.Add(fgFeeHistory.GetCellRange(rowH.Index, 3, rowH.Index, 5))
            rowH("total") = decNullToZero(aRow(1))
            ' Payment_Id is 0 here, so code that matches rows by payment id never counts these
            ' summary lines as part of the payment.
            rowH("Payment_Id") = 0
            ' The style name is "InsPaymentRow", not "PaymentRow", so these lines are never
            ' treated as payment rows by the adjust and reversal code.
            rowH.Style = fgFeeHistory.Styles("InsPaymentRow")
        Next
    End Sub

    ' the notice for this patient
    Private Sub CreatePastDueNotices()
        CreatePastDueStatement()
    End Sub

    Private Function SelectedRow() As C1.Win.C1FlexGrid.Row
        ' The message is shown here, so callers only need to exit when Nothing comes back.
        If fgFeeHistory.Row <= 0 Then
            MessageBox.Show("Please select a row first.")
            Return Nothing
        End If
        Return fgFeeHistory.Rows(fgFeeHistory.Row)
    End Function

    Private Sub miAdjustAllocated_Click(ByVal sender As Object, ByVal e As EventArgs) Handles miAdjustAllocated.Click
        Dim r As C1.Win.C1FlexGrid.Row = SelectedRow()
        If r Is Nothing Then Exit Sub
        ' A row with no style counts as not a payment row.
        Dim bPaymentRow As Boolean = r.Style IsNot Nothing AndAlso r.Style.Name = "PaymentRow"
        ' Code and description are joined by a space and trimmed. With an empty code and
        ' description "Office visit", the label is just "Office visit".
        Dim f As New AdjustPatientBalances(intNullToEmpty(r("Payment_Id")), intNullToEmpty(r("DetailId")), Trim(sNullToEmpty(r("Code")) & " " & sNullToEmpty(r("Description"))), bPaymentRow)
        ' The adjust window is modeless and raises Populate to refresh this grid whenever it
        ' saves.
        AddHandler f.Populate, AddressOf Populate
        CenterWindowInTab(f)
        f.Show()
    End Sub

    Private Sub miShowDistribution_Click(ByVal sender As Object, ByVal e As EventArgs) Handles miShowDistribution.Click
        Dim r As C1.Win.C1FlexGrid.Row = SelectedRow()
        If r Is Nothing Then Exit Sub
        Dim f As New PaymentDistribution(intNullToEmpty(r("Payment_Id")), intNullToEmpty(r("DetailId")).ToString, sNullToEmpty(r("Description")))
        CenterWindowInTab(f)
        f.Show()
    End Sub

    Private Sub pbUpdateBalances_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbUpdateBalances.Click
        ' The whole current total balance and the selected case are handed over, not the values of
        ' a single row.
        Dim f As New AdjustPatientBalances2(_PatientId, _CaseId, txtTotalBalance.Value)
        AddHandler f.Populate, AddressOf Populate
        CenterWindowInTab(f)
        f.Show()
    End Sub

    Private Sub miReverseTransWithinClaim_Click(ByVal sender As Object, ByVal e As EventArgs) Handles miReverseTransWithinClaim.Click
        ' The flag lets the shared reversal handler skip its generated-claim test. Finally clears
        ' it even if that handler throws, so later plain reversals still check.
        bSkipClaimGeneratedCheck = True
        Try
            miReverseTransaction_Click(sender, e)
        Finally
            bSkipClaimGeneratedCheck = False
        End Try
    End Sub

    Private Sub miPrintPaymentsReceipt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles miPrintPaymentsReceipt.Click
        Dim r As C1.Win.C1FlexGrid.Row = SelectedRow()
        If r Is Nothing Then Exit Sub
        Dim rv As New SchedulerShared.ReportViewer(intNullToEmpty(r("Payment_Id")), True)
        CenterWindowInTab(rv)
        rv.Show()
    End Sub

    Private Sub mmuPatBalToZero_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mmuPatBalToZero.Click
        FixLineBalance("Set the patient balance of this line to 0?", "pat_balance = 0")
    End Sub

    Private Sub mmuInsBalToZero_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mmuInsBalToZero.Click
        FixLineBalance("Set the insurance balance of this line to 0?", "ins_balance = 0")
    End Sub

    Private Sub miSwapPatientBalTiIns_Click(ByVal sender As Object, ByVal e As EventArgs) Handles miSwapPatientBalTiIns.Click
        ' With pat_balance 30, ins_balance 10, ins_due_amt 10 and pat_due_amt 50, the line ends
        ' with ins_balance 40, ins_due_amt 40, pat_due_amt 20 and pat_balance 0.
        FixLineBalance("Move the patient balance of this line to the insurance balance?",
                       "ins_balance = ISNULL(ins_balance, 0) + ISNULL(pat_balance, 0), ins_due_amt = ISNULL(ins_due_amt, 0) + ISNULL(pat_balance, 0), pat_due_amt = ISNULL(pat_due_amt, 0) - ISNULL(pat_balance, 0), pat_balance = 0")
    End Sub

    Private Sub FixLineBalance(ByVal sQuestion As String, ByVal sSet As String)
        Dim r As C1.Win.C1FlexGrid.Row = SelectedRow()
        If r Is Nothing Then Exit Sub
        ' Rows without a DetailId, such as payment header and insurance summary rows, cannot be
        ' adjusted line by line.
        If intNullToEmpty(r("DetailId")) = 0 Then
            MessageBox.Show("Please select a line of a transaction.")
        ElseIf MessageBox.Show(sQuestion, "Adjust Balances", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            SetLineBalance(intNullToEmpty(r("Payment_Id")), intNullToEmpty(r("DetailId")), sSet)
        End If
    End Sub

    ' sSet: the assignments (SQL Server computes every right side from the old values)
    Private Sub SetLineBalance(ByVal nPaymentId As Integer, ByVal nDetailId As Integer, ByVal sSet As String)
        ' sSet is pasted into the statement as text and only the two ids are parameters, so
        ' callers pass fixed assignment text.
        dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, "UPDATE patient_payment_detail SET " & sSet & " WHERE payment_id = @payment_id AND detail_id = @detail_id",
                                 New SqlParameter("@payment_id", nPaymentId), New SqlParameter("@detail_id", nDetailId))
        ' After the line changes, each claim linked to the payment has its balances recomputed,
        ' and the grid is reloaded only after all of them.
        For Each aClaim As Object() In ReadRows(gDBConnection1, "SELECT claim_id FROM patient_claims_payments WHERE payment_id = @payment_id", New SqlParameter("@payment_id", nPaymentId))
            UpdateClaimBalances(CInt(aClaim(0)))
        Next
        Populate()
    End Sub

    ''' <summary>
    ''' A membership bill's payment kept as credit, as a membership treated as prepaid is saved: the
    ''' membership charge becomes 0 and what was paid on it goes back to the payments as unused.
    ''' </summary>
    Private Sub miMembershipPrepaid_Click(ByVal sender As Object, ByVal e As EventArgs) Handles miMembershipPrepaid.Click
        Dim r As C1.Win.C1FlexGrid.Row = SelectedRow()
        If r Is Nothing Then Exit Sub
        If MessageBox.Show("Keep this membership payment as prepaid credit?", "Membership", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            SetMembershipPrepaid(intNullToEmpty(r("Payment_Id")))
        End If
    End Sub

    Private Sub SetMembershipPrepaid(ByVal nPaymentId As Integer)
        ' CHARGES is shared by the SELECT and the DELETE, so both touch the same rows:
        ' PatientPayment distributions of this payment onto lines with a non-zero cpt_code_id.
        Const CHARGES As String = "FROM insurance_payment_distribution WHERE trans_code = 'PatientPayment' AND payment_id = @payment_id AND detail_id IN " &
            "(SELECT detail_id FROM patient_payment_detail WHERE payment_id = @payment_id AND cpt_code_id <> 0)"
        ' Each distributed amount goes back to the line that paid it as unused payment. For
        ' example, 40 taken from payment 7, detail 2 raises that line's unused_payment_amt by 40.
        For Each aRow As Object() In ReadRows(gDBConnection1, "SELECT orig_payment_id, orig_detail_id, trans_amt " & CHARGES, New SqlParameter("@payment_id", nPaymentId))
            dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, "UPDATE patient_payment_detail SET unused_payment_amt = ISNULL(unused_payment_amt, 0) + @amt WHERE payment_id = @payment_id AND detail_id = @detail_id",
                                     New SqlParameter("@amt", decNullToZero(aRow(2))), New SqlParameter("@payment_id", aRow(0)), New SqlParameter("@detail_id", aRow(1)))
        Next
        ' The delete must follow the loop, because deleting first would leave no rows to credit
        ' back.
        dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, "DELETE " & CHARGES, New SqlParameter("@payment_id", nPaymentId))
        ' Only charge lines, those with a non-zero cpt_code_id, are zeroed. Other lines of the
        ' payment keep their amounts.
        dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, "UPDATE patient_payment_detail SET amt = 0, total_amt = 0, pat_balance = 0, pat_due_amt = 0, pat_payments = 0 " &
                                 "WHERE payment_id = @payment_id AND cpt_code_id <> 0", New SqlParameter("@payment_id", nPaymentId))
        Populate()
    End Sub

End Class
