' Lists a patient's deductibles for one case within a date range chosen on the form, and shows
' their total. The list merges manually entered external deductibles with deductibles recorded
' against payments. LoadComplete sets the range to the current calendar year and calls Populate,
' which rebuilds the list from one union query. Only external rows, flagged 1 in the second
' column, can be edited or deleted. The edit form's Populate event is wired back here so the list
' refreshes, and closing this form raises CalculateDeductible.
Imports melralin.solutions.globals.swglobals
Imports melralin.solutions.swdbhelper.dbHelper
Imports System.Data.SqlClient

Public Class ExternalDeductibles
    Private _PatientId As Integer
    Private _CaseId As Integer
    ''' <summary>
    ''' Raised only from FormClosing, after any adds, edits or deletes, so a subscriber can
    ''' recalculate from the stored deductibles.
    ''' </summary>
    Public Event CalculateDeductible()

    Public Sub New(ByVal PatientId As Integer, ByVal CaseId As Integer, ByVal Deductible As Decimal)
        MyBase.New()
        InitializeComponent()
        _PatientId = PatientId
        _CaseId = CaseId
        ' The Deductible argument only fills this display field; nothing else in the class reads
        ' it.
        txtDeductible.Value = Deductible
        ' DeleteExternalDeductible is reachable only through this menu entry, so it exists only
        ' when the list allows deletion.
        If lvExternalDeductibles.ZAllowDelete Then
            lvExternalDeductibles.ZMyContextMenu.MenuItems.Add("Delete External Deductible", AddressOf DeleteExternalDeductible)
        End If
    End Sub

    Public Overrides Function LoadComplete(ByVal bnew As Boolean) As Boolean
        Me.dtpFromDate.bInitializing = False
        Me.dtpFromDate.bStayFalse = False
        Me.dtpFromDate.Format = DateTimePickerFormat.Short
        Me.dtpFromDate.bSkipValueChangedFormating = True
        Me.dtpToDate.bInitializing = False
        Me.dtpToDate.bStayFalse = False
        Me.dtpToDate.Format = DateTimePickerFormat.Short
        Me.dtpToDate.bSkipValueChangedFormating = True
        ' The range must be set before Populate because the query reads both pickers; it covers
        ' the first through last day of the current year.
        Me.dtpFromDate.Value = New Date(Now.Year, 1, 1)
        Me.dtpToDate.Value = New Date(Now.Year, 12, 31)
        Me.Populate()
        If Me.lvExternalDeductibles.Items.Count > 0 Then
            Me.lvExternalDeductibles.Focus()
            ' The last row has the highest deductible_id, since the query orders by column 2.
            Me.lvExternalDeductibles.Items(Me.lvExternalDeductibles.Items.Count - 1).Selected = True
            Me.lvExternalDeductibles.Select()
        End If
    End Function

    Public Sub Populate()
        Me.lvExternalDeductibles.Items.Clear()
        Dim qr As SqlDataReader
        Dim lvi As ListViewItem
        Dim sSql As String
        Dim decAmount As Decimal
        ' The leading constant tags each row's source: 1 for external deductibles, 0 for
        ' payment-derived ones. It lands in the list's second column and gates edit and delete.
        sSql = "select 1,deductible_id, effective_dt, description, amt from patient_external_deductibles "
        sSql += " where patient_id = " & _PatientId.ToString & " and case_id = " & _CaseId.ToString
        ' Format "u" gives a sortable string whose first ten characters are year-month-day, so the
        ' time of day is dropped from both bounds.
        sSql = sSql + " and effective_dt between '" + Me.dtpFromDate.Value.ToString("u").Substring(0, 10) + "' and '" + Me.dtpToDate.Value.ToString("u").Substring(0, 10) + "'"
        sSql += " union all "
        ' A UNION takes its column names from the first select, so this branch's transaction_date,
        ' composed CPT description and deductible_amt are read below as effective_dt, description
        ' and amt.
        sSql += " select 0,deductible_id, a.transaction_date, c.cpt_code + ' - ' + c.description, deductible_amt "
        sSql += " from patient_deductibles a, patient_payment_detail b, cpt_codes c "
        sSql += " where a.patient_id = " & _PatientId.ToString & " and a.payment_id = b.payment_id and a.detail_id = b.detail_id "
        sSql = sSql + " and a.transaction_date between '" + Me.dtpFromDate.Value.ToString("u").Substring(0, 10) + "' and '" + Me.dtpToDate.Value.ToString("u").Substring(0, 10) + "'"
        sSql += " and b.cpt_code_id = c.cpt_code_id "
        sSql += " order by 2 "

        qr = ExecuteReader(gDBConnection1, CommandType.Text, sSql)
        While qr.Read
            lvi = New ListViewItem(CStr(qr("deductible_id")))
            lvi.SubItems.Add(intNullToEmpty(qr(0)).ToString)
            lvi.SubItems.Add(dtNullToEmpty(qr("effective_Dt")).ToShortDateString)
            lvi.SubItems.Add(sNullToEmpty(qr("description")))
            lvi.SubItems.Add(decNullToZero(qr("amt")).ToString)
            Me.lvExternalDeductibles.AddRow(lvi)
            ' The total adds amounts from both sources, counting nulls as zero.
            decAmount += decNullToZero(qr("amt"))
        End While
        qr.Close()
        txtMetYtd.Value = decAmount

    End Sub

    Private Sub pbNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbNew.Click
        ' Id 0 and flag "1" open the editor for a new external deductible. Its Populate event
        ' re-runs this list's query when the editor raises it.
        Dim frm As New ExternalDeductibleEdit(_PatientId, _CaseId, 0, "1", Nothing, Nothing)
        AddHandler frm.Populate, AddressOf Populate
        CenterMdiWindow(frm)
        frm.Show()
    End Sub

    Private Sub pbEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbEdit.Click
        If Me.lvExternalDeductibles.SelectedItems.Count <= 0 Then
            MessageBox.Show("Please select a row before pressing Edit")
            Exit Sub
        Else
            ' Rows flagged 0 come from payment records and are skipped without a message.
            If CInt(Me.lvExternalDeductibles.Items(Me.lvExternalDeductibles.SelectedIndices(0)).SubItems(1).Text) = 0 Then Exit Sub
            Dim frm As New ExternalDeductibleEdit(_PatientId, _CaseId, CInt(Me.lvExternalDeductibles.Items(Me.lvExternalDeductibles.SelectedIndices(0)).SubItems(0).Text), _
                                                  Me.lvExternalDeductibles.Items(Me.lvExternalDeductibles.SelectedIndices(0)).SubItems(1).Text, _
                                                  CDate(Me.lvExternalDeductibles.Items(Me.lvExternalDeductibles.SelectedIndices(0)).SubItems(2).Text), _
                                                  Me.lvExternalDeductibles.Items(Me.lvExternalDeductibles.SelectedIndices(0)).SubItems(3).Text)
            CenterMdiWindow(frm)
            AddHandler frm.Populate, AddressOf Populate
            frm.Show()
        End If
    End Sub

    Private Sub lvExternalDeductibles_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvExternalDeductibles.DoubleClick
        Me.pbEdit.PerformClick()
    End Sub

    Private Sub ExternalDeductibles_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        RaiseEvent CalculateDeductible()
    End Sub

    Private Sub pbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        Me.Populate()
    End Sub

    Private Sub DeleteExternalDeductible(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim sSql As String
        ' Payment-derived rows are ignored silently; only a single selected external row reaches
        ' the two confirmations.
        If Me.lvExternalDeductibles.SelectedItems.Count = 1 AndAlso Me.lvExternalDeductibles.Items(Me.lvExternalDeductibles.SelectedIndices(0)).SubItems(1).Text = "0" Then Exit Sub
        If Me.lvExternalDeductibles.SelectedItems.Count = 1 Then
            If MessageBox.Show("Are you sure you wish to delete the selected external deductible?", "Confirm Deletion", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) <> DialogResult.Yes Then
                Exit Sub
            Else
                If MessageBox.Show("Are you sure you wish to delete the selected external deductible?  This will remove the deductible from the system.", "Confirm Deletion", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) <> DialogResult.Yes Then
                    Exit Sub
                Else
                    ' Deletes by the id in the first column, then repopulates so the list and
                    ' total drop the row.
                    sSql = "delete from patient_external_deductibles where deductible_id = " + Me.lvExternalDeductibles.Items(Me.lvExternalDeductibles.SelectedIndices(0)).SubItems(0).Text
                    ExecuteNonQuery(globals.swglobals.gDBConnection1, CommandType.Text, sSql)
                    Me.Populate()
                End If
            End If
        Else
            MessageBox.Show("Please select a row before trying to Delete an external deductible.")
        End If
    End Sub
End Class
