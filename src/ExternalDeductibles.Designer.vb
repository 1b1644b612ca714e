Partial Class ExternalDeductibles
    Inherits melralin.solutions.swfrmStandard.swfrmStandard

    Friend WithEvents dtpFromDate As swWindowControls.swDateTimePicker
    Friend WithEvents dtpToDate As swWindowControls.swDateTimePicker
    Friend WithEvents lblTo As swWindowControls.swLabel
    Friend WithEvents lblFrom As swWindowControls.swLabel
    Friend WithEvents pbRefresh As swWindowControls.swButton
    Friend WithEvents txtMetYtd As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents lblOutstanding As swWindowControls.swLabel
    Friend WithEvents txtDeductible As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents SwLabel2 As melralin.solutions.swWindowControls.swLabel
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pbEdit As melralin.solutions.swWindowControls.swButtonGeneric
    Friend WithEvents pbNew As melralin.solutions.swWindowControls.swButtonGeneric
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvExternalDeductibles As melralin.solutions.swWindowControls.swListView

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.pbEdit = New melralin.solutions.swWindowControls.swButtonGeneric
        Me.pbNew = New melralin.solutions.swWindowControls.swButtonGeneric
        Me.lvExternalDeductibles = New melralin.solutions.swWindowControls.swListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.dtpFromDate = New melralin.solutions.swWindowControls.swDateTimePicker
        Me.dtpToDate = New melralin.solutions.swWindowControls.swDateTimePicker
        Me.lblTo = New melralin.solutions.swWindowControls.swLabel
        Me.lblFrom = New melralin.solutions.swWindowControls.swLabel
        Me.pbRefresh = New melralin.solutions.swWindowControls.swButton
        Me.txtMetYtd = New C1.Win.C1Input.C1NumericEdit
        Me.lblOutstanding = New melralin.solutions.swWindowControls.swLabel
        Me.txtDeductible = New C1.Win.C1Input.C1NumericEdit
        Me.SwLabel2 = New melralin.solutions.swWindowControls.swLabel
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.pnlStandard.SuspendLayout()
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMetYtd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDeductible, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlStandard
        '
        Me.pnlStandard.Controls.Add(Me.pbEdit)
        Me.pnlStandard.Controls.Add(Me.pbNew)
        Me.pnlStandard.Size = New System.Drawing.Size(80, 373)
        Me.pnlStandard.Controls.SetChildIndex(Me.swButtonClose, 0)
        Me.pnlStandard.Controls.SetChildIndex(Me.pbNew, 0)
        Me.pnlStandard.Controls.SetChildIndex(Me.pbEdit, 0)
        '
        'pbEdit
        '
        Me.pbEdit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.pbEdit.Location = New System.Drawing.Point(8, 175)
        Me.pbEdit.Name = "pbEdit"
        Me.pbEdit.Size = New System.Drawing.Size(64, 64)
        Me.pbEdit.TabIndex = 4
        Me.pbEdit.Text = "Edit"
        Me.pbEdit.ZControlId = 0
        '
        'pbNew
        '
        Me.pbNew.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.pbNew.Location = New System.Drawing.Point(8, 104)
        Me.pbNew.Name = "pbNew"
        Me.pbNew.Size = New System.Drawing.Size(64, 64)
        Me.pbNew.TabIndex = 3
        Me.pbNew.Text = "New"
        Me.pbNew.ZControlId = 0
        '
        'lvExternalDeductibles
        '
        Me.lvExternalDeductibles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader5, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lvExternalDeductibles.FullRowSelect = True
        Me.lvExternalDeductibles.GridLines = True
        Me.lvExternalDeductibles.HideSelection = False
        Me.lvExternalDeductibles.Location = New System.Drawing.Point(88, 52)
        Me.lvExternalDeductibles.MultiSelect = False
        Me.lvExternalDeductibles.Name = "lvExternalDeductibles"
        Me.lvExternalDeductibles.Size = New System.Drawing.Size(659, 267)
        Me.lvExternalDeductibles.TabIndex = 2
        Me.lvExternalDeductibles.UseCompatibleStateImageBehavior = False
        Me.lvExternalDeductibles.View = System.Windows.Forms.View.Details
        Me.lvExternalDeductibles.ZAllowDelete = True
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Width = 0
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.DisplayIndex = 1
        Me.ColumnHeader2.Text = "Effective Date"
        Me.ColumnHeader2.Width = 106
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.DisplayIndex = 2
        Me.ColumnHeader3.Text = "Description"
        Me.ColumnHeader3.Width = 423
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.DisplayIndex = 3
        Me.ColumnHeader4.Text = "Amount"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader4.Width = 99
        '
        'dtpFromDate
        '
        Me.dtpFromDate.Checked = False
        Me.dtpFromDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFromDate.Location = New System.Drawing.Point(164, 12)
        Me.dtpFromDate.MaxDate = New Date(2120, 1, 1, 0, 0, 0, 0)
        Me.dtpFromDate.MinDate = New Date(1975, 1, 1, 0, 0, 0, 0)
        Me.dtpFromDate.Name = "dtpFromDate"
        Me.dtpFromDate.Size = New System.Drawing.Size(152, 24)
        Me.dtpFromDate.TabIndex = 16
        Me.dtpFromDate.ZColumnName = Nothing
        Me.dtpFromDate.ZControlId = 0
        Me.dtpFromDate.ZIsKey = False
        Me.dtpFromDate.ZTableName = Nothing
        '
        'dtpToDate
        '
        Me.dtpToDate.Checked = False
        Me.dtpToDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpToDate.Location = New System.Drawing.Point(412, 12)
        Me.dtpToDate.MaxDate = New Date(2120, 1, 1, 0, 0, 0, 0)
        Me.dtpToDate.MinDate = New Date(1975, 1, 1, 0, 0, 0, 0)
        Me.dtpToDate.Name = "dtpToDate"
        Me.dtpToDate.Size = New System.Drawing.Size(152, 24)
        Me.dtpToDate.TabIndex = 15
        Me.dtpToDate.ZColumnName = Nothing
        Me.dtpToDate.ZControlId = 0
        Me.dtpToDate.ZIsKey = False
        Me.dtpToDate.ZTableName = Nothing
        '
        'lblTo
        '
        Me.lblTo.BackColor = System.Drawing.Color.Transparent
        Me.lblTo.Location = New System.Drawing.Point(364, 12)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(40, 24)
        Me.lblTo.TabIndex = 14
        Me.lblTo.Text = "To:"
        Me.lblTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTo.ZControlId = 0
        '
        'lblFrom
        '
        Me.lblFrom.BackColor = System.Drawing.Color.Transparent
        Me.lblFrom.Location = New System.Drawing.Point(92, 12)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(64, 24)
        Me.lblFrom.TabIndex = 13
        Me.lblFrom.Text = "From:"
        Me.lblFrom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFrom.ZControlId = 0
        '
        'pbRefresh
        '
        Me.pbRefresh.Location = New System.Drawing.Point(598, 12)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(106, 29)
        Me.pbRefresh.TabIndex = 21
        Me.pbRefresh.Text = "Refresh"
        Me.pbRefresh.ZControlId = 0
        '
        'txtMetYtd
        '
        Me.txtMetYtd.BackColor = System.Drawing.Color.White
        Me.txtMetYtd.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMetYtd.FormatType = CType(4, C1.Win.C1Input.FormatTypeEnum)
        Me.txtMetYtd.Location = New System.Drawing.Point(598, 337)
        Me.txtMetYtd.Name = "txtMetYtd"
        Me.txtMetYtd.ReadOnly = True
        Me.txtMetYtd.Size = New System.Drawing.Size(129, 24)
        Me.txtMetYtd.TabIndex = 216
        Me.txtMetYtd.Tag = Nothing
        Me.txtMetYtd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMetYtd.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
        '
        'lblOutstanding
        '
        Me.lblOutstanding.BackColor = System.Drawing.Color.Transparent
        Me.lblOutstanding.Location = New System.Drawing.Point(510, 337)
        Me.lblOutstanding.Name = "lblOutstanding"
        Me.lblOutstanding.Size = New System.Drawing.Size(82, 24)
        Me.lblOutstanding.TabIndex = 215
        Me.lblOutstanding.Text = "Met YTD:"
        Me.lblOutstanding.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblOutstanding.ZControlId = 0
        '
        'txtDeductible
        '
        Me.txtDeductible.BackColor = System.Drawing.Color.White
        Me.txtDeductible.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDeductible.FormatType = CType(4, C1.Win.C1Input.FormatTypeEnum)
        Me.txtDeductible.Location = New System.Drawing.Point(196, 337)
        Me.txtDeductible.Name = "txtDeductible"
        Me.txtDeductible.ReadOnly = True
        Me.txtDeductible.Size = New System.Drawing.Size(129, 24)
        Me.txtDeductible.TabIndex = 214
        Me.txtDeductible.Tag = Nothing
        Me.txtDeductible.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDeductible.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
        '
        'SwLabel2
        '
        Me.SwLabel2.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel2.Location = New System.Drawing.Point(92, 337)
        Me.SwLabel2.Name = "SwLabel2"
        Me.SwLabel2.Size = New System.Drawing.Size(86, 24)
        Me.SwLabel2.TabIndex = 213
        Me.SwLabel2.Text = "Deductible:"
        Me.SwLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel2.ZControlId = 0
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.DisplayIndex = 4
        Me.ColumnHeader5.Text = "Origin"
        Me.ColumnHeader5.Width = 0
        '
        'ExternalDeductibles
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 17)
        Me.CancelButton = Nothing
        Me.ClientSize = New System.Drawing.Size(748, 373)
        Me.Controls.Add(Me.txtMetYtd)
        Me.Controls.Add(Me.lblOutstanding)
        Me.Controls.Add(Me.txtDeductible)
        Me.Controls.Add(Me.SwLabel2)
        Me.Controls.Add(Me.pbRefresh)
        Me.Controls.Add(Me.dtpFromDate)
        Me.Controls.Add(Me.dtpToDate)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.lvExternalDeductibles)
        Me.Name = "ExternalDeductibles"
        Me.Text = "External Deductibles"
        Me.Controls.SetChildIndex(Me.pnlStandard, 0)
        Me.Controls.SetChildIndex(Me.lvExternalDeductibles, 0)
        Me.Controls.SetChildIndex(Me.lblFrom, 0)
        Me.Controls.SetChildIndex(Me.lblTo, 0)
        Me.Controls.SetChildIndex(Me.dtpToDate, 0)
        Me.Controls.SetChildIndex(Me.dtpFromDate, 0)
        Me.Controls.SetChildIndex(Me.pbRefresh, 0)
        Me.Controls.SetChildIndex(Me.SwLabel2, 0)
        Me.Controls.SetChildIndex(Me.txtDeductible, 0)
        Me.Controls.SetChildIndex(Me.lblOutstanding, 0)
        Me.Controls.SetChildIndex(Me.txtMetYtd, 0)
        Me.pnlStandard.ResumeLayout(False)
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMetYtd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDeductible, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
