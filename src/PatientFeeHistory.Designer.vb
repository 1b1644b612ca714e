Partial Class PatientFeeHistory
    Inherits Melralin.Solutions.swfrmStandard.swfrmStandard

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PatientFeeHistory))
        Me.fgFeeHistory = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.pbViewDetails = New Melralin.Solutions.swWindowControls.swButtonGeneric
        Me.pbNew = New Melralin.Solutions.swWindowControls.swButtonGeneric
        Me.gbDateCriteria = New Melralin.Solutions.swWindowControls.swGroupBox
        Me.cbReverseOrder = New Melralin.Solutions.swWindowControls.swCheckBox
        Me.cmbFilter = New Melralin.Solutions.swWindowControls.swComboBox
        Me.lblInsTrans = New Melralin.Solutions.swWindowControls.swLabel
        Me.cmbCases = New Melralin.Solutions.swWindowControls.swComboBox
        Me.SwLabel5 = New Melralin.Solutions.swWindowControls.swLabel
        Me.cbIncludeReversed = New Melralin.Solutions.swWindowControls.swCheckBox
        Me.pbRefresh = New Melralin.Solutions.swWindowControls.swButton
        Me.cbUseDates = New Melralin.Solutions.swWindowControls.swCheckBox
        Me.dtpFromDate = New Melralin.Solutions.swWindowControls.swDateTimePicker
        Me.dtpToDate = New Melralin.Solutions.swWindowControls.swDateTimePicker
        Me.lblTo = New Melralin.Solutions.swWindowControls.swLabel
        Me.lblFrom = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel1 = New Melralin.Solutions.swWindowControls.swLabel
        Me.txtTotalDue = New C1.Win.C1Input.C1NumericEdit
        Me.txtTotalPaid = New C1.Win.C1Input.C1NumericEdit
        Me.lblTotalPaid = New Melralin.Solutions.swWindowControls.swLabel
        Me.txtTotalBalance = New C1.Win.C1Input.C1NumericEdit
        Me.lblOutstanding = New Melralin.Solutions.swWindowControls.swLabel
        Me.pbViewAppointments = New Melralin.Solutions.swWindowControls.swButtonGeneric
        Me.pbPrintHistory = New Melralin.Solutions.swWindowControls.swButtonGeneric
        Me.pbPrintAllReceipt = New Melralin.Solutions.swWindowControls.swButtonGeneric
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.miReverseTransaction = New System.Windows.Forms.MenuItem
        Me.miReturnItem = New System.Windows.Forms.MenuItem
        Me.miEditTransaction = New System.Windows.Forms.MenuItem
        Me.miDiagnosisPointing = New System.Windows.Forms.MenuItem
        Me.miAdjustAllocated = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.miPrintPaymentsReceipt = New System.Windows.Forms.MenuItem
        Me.mmuPatBalToZero = New System.Windows.Forms.MenuItem
        Me.mmuInsBalToZero = New System.Windows.Forms.MenuItem
        Me.miMembershipPrepaid = New System.Windows.Forms.MenuItem
        Me.miSwapPatientBalTiIns = New System.Windows.Forms.MenuItem
        Me.miReverseTransWithinClaim = New System.Windows.Forms.MenuItem
        Me.miShowDistribution = New System.Windows.Forms.MenuItem
        Me.txtInsOwes = New C1.Win.C1Input.C1NumericEdit
        Me.lblInsOwes = New Melralin.Solutions.swWindowControls.swLabel
        Me.txtPatientOwes = New C1.Win.C1Input.C1NumericEdit
        Me.lblPatientOwes = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel127 = New Melralin.Solutions.swWindowControls.swLabel
        Me.txtOtherBalance = New C1.Win.C1Input.C1NumericEdit
        Me.lblOther = New Melralin.Solutions.swWindowControls.swLabel
        Me.pbCreatePastDueStatment = New Melralin.Solutions.swWindowControls.swButtonGeneric
        Me.pbUpdateBalances = New Melralin.Solutions.swWindowControls.swButtonGeneric
        Me.fgDistribution = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.ContextMenu2 = New System.Windows.Forms.ContextMenu
        Me.miCreatePastDueNotice = New System.Windows.Forms.MenuItem
        Me.miCreatePastDueStatement = New System.Windows.Forms.MenuItem
        Me.ContextMenu3 = New System.Windows.Forms.ContextMenu
        Me.miDeleteAdjustment = New System.Windows.Forms.MenuItem
        Me.pnlStandard.SuspendLayout()
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgFeeHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbDateCriteria.SuspendLayout()
        CType(Me.txtTotalDue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalPaid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalBalance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInsOwes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPatientOwes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOtherBalance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgDistribution, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlStandard
        '
        Me.pnlStandard.Controls.Add(Me.pbUpdateBalances)
        Me.pnlStandard.Controls.Add(Me.pbCreatePastDueStatment)
        Me.pnlStandard.Controls.Add(Me.pbPrintAllReceipt)
        Me.pnlStandard.Controls.Add(Me.pbPrintHistory)
        Me.pnlStandard.Controls.Add(Me.pbViewAppointments)
        Me.pnlStandard.Controls.Add(Me.pbNew)
        Me.pnlStandard.Controls.Add(Me.pbViewDetails)
        Me.pnlStandard.Size = New System.Drawing.Size(80, 592)
        Me.pnlStandard.Controls.SetChildIndex(Me.swButtonClose, 0)
        Me.pnlStandard.Controls.SetChildIndex(Me.pbViewDetails, 0)
        Me.pnlStandard.Controls.SetChildIndex(Me.pbNew, 0)
        Me.pnlStandard.Controls.SetChildIndex(Me.pbViewAppointments, 0)
        Me.pnlStandard.Controls.SetChildIndex(Me.pbPrintHistory, 0)
        Me.pnlStandard.Controls.SetChildIndex(Me.pbPrintAllReceipt, 0)
        Me.pnlStandard.Controls.SetChildIndex(Me.pbCreatePastDueStatment, 0)
        Me.pnlStandard.Controls.SetChildIndex(Me.pbUpdateBalances, 0)
        '
        'fgFeeHistory
        '
        Me.fgFeeHistory.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgFeeHistory.AllowEditing = False
        Me.fgFeeHistory.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgFeeHistory.ColumnInfo = resources.GetString("fgFeeHistory.ColumnInfo")
        Me.fgFeeHistory.ExtendLastCol = True
        Me.fgFeeHistory.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fgFeeHistory.Location = New System.Drawing.Point(86, 92)
        Me.fgFeeHistory.Name = "fgFeeHistory"
        Me.fgFeeHistory.Rows.DefaultSize = 23
        Me.fgFeeHistory.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgFeeHistory.Size = New System.Drawing.Size(917, 470)
        Me.fgFeeHistory.StyleInfo = resources.GetString("fgFeeHistory.StyleInfo")
        Me.fgFeeHistory.TabIndex = 6
        Me.fgFeeHistory.Tree.Column = 0
        '
        'pbViewDetails
        '
        Me.pbViewDetails.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.pbViewDetails.Location = New System.Drawing.Point(8, 105)
        Me.pbViewDetails.Name = "pbViewDetails"
        Me.pbViewDetails.Size = New System.Drawing.Size(64, 64)
        Me.pbViewDetails.TabIndex = 1
        Me.pbViewDetails.Text = "View Details"
        Me.pbViewDetails.ZControlId = 0
        '
        'pbNew
        '
        Me.pbNew.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.pbNew.Location = New System.Drawing.Point(8, 175)
        Me.pbNew.Name = "pbNew"
        Me.pbNew.Size = New System.Drawing.Size(64, 64)
        Me.pbNew.TabIndex = 2
        Me.pbNew.Text = "New Trans"
        Me.pbNew.ZControlId = 0
        '
        'gbDateCriteria
        '
        Me.gbDateCriteria.Controls.Add(Me.cbReverseOrder)
        Me.gbDateCriteria.Controls.Add(Me.cmbFilter)
        Me.gbDateCriteria.Controls.Add(Me.lblInsTrans)
        Me.gbDateCriteria.Controls.Add(Me.cmbCases)
        Me.gbDateCriteria.Controls.Add(Me.SwLabel5)
        Me.gbDateCriteria.Controls.Add(Me.cbIncludeReversed)
        Me.gbDateCriteria.Controls.Add(Me.pbRefresh)
        Me.gbDateCriteria.Controls.Add(Me.cbUseDates)
        Me.gbDateCriteria.Controls.Add(Me.dtpFromDate)
        Me.gbDateCriteria.Controls.Add(Me.dtpToDate)
        Me.gbDateCriteria.Controls.Add(Me.lblTo)
        Me.gbDateCriteria.Controls.Add(Me.lblFrom)
        Me.gbDateCriteria.Location = New System.Drawing.Point(86, 0)
        Me.gbDateCriteria.Name = "gbDateCriteria"
        Me.gbDateCriteria.Size = New System.Drawing.Size(917, 86)
        Me.gbDateCriteria.TabIndex = 15
        Me.gbDateCriteria.TabStop = False
        Me.gbDateCriteria.Text = "Report Date Range"
        '
        'cbReverseOrder
        '
        Me.cbReverseOrder.BackColor = System.Drawing.Color.Transparent
        Me.cbReverseOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbReverseOrder.Location = New System.Drawing.Point(33, 54)
        Me.cbReverseOrder.Name = "cbReverseOrder"
        Me.cbReverseOrder.Size = New System.Drawing.Size(130, 24)
        Me.cbReverseOrder.TabIndex = 225
        Me.cbReverseOrder.Text = "Reverse Order"
        Me.cbReverseOrder.UseVisualStyleBackColor = False
        Me.cbReverseOrder.ZCheckedColor = Nothing
        Me.cbReverseOrder.ZColumnName = ""
        Me.cbReverseOrder.ZControlId = Nothing
        Me.cbReverseOrder.ZDatabaseValue = Nothing
        Me.cbReverseOrder.ZIsKey = False
        Me.cbReverseOrder.ZSaveValue = "Y"
        Me.cbReverseOrder.ZTableName = Nothing
        '
        'cmbFilter
        '
        Me.cmbFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFilter.Location = New System.Drawing.Point(737, 55)
        Me.cmbFilter.Name = "cmbFilter"
        Me.cmbFilter.Size = New System.Drawing.Size(175, 26)
        Me.cmbFilter.TabIndex = 224
        Me.cmbFilter.ZColumnName = Nothing
        Me.cmbFilter.ZComboBoxId = -117
        Me.cmbFilter.ZControlId = Nothing
        Me.cmbFilter.ZDataType = Nothing
        Me.cmbFilter.ZIsKey = False
        Me.cmbFilter.ZTableName = Nothing
        '
        'lblInsTrans
        '
        Me.lblInsTrans.BackColor = System.Drawing.Color.Transparent
        Me.lblInsTrans.Location = New System.Drawing.Point(664, 55)
        Me.lblInsTrans.Name = "lblInsTrans"
        Me.lblInsTrans.Size = New System.Drawing.Size(80, 24)
        Me.lblInsTrans.TabIndex = 223
        Me.lblInsTrans.Text = "Filter:"
        Me.lblInsTrans.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblInsTrans.ZControlId = Nothing
        '
        'cmbCases
        '
        Me.cmbCases.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCases.Location = New System.Drawing.Point(307, 55)
        Me.cmbCases.Name = "cmbCases"
        Me.cmbCases.Size = New System.Drawing.Size(299, 26)
        Me.cmbCases.TabIndex = 222
        Me.cmbCases.ZColumnName = Nothing
        Me.cmbCases.ZComboBoxId = 0
        Me.cmbCases.ZControlId = Nothing
        Me.cmbCases.ZDataType = Nothing
        Me.cmbCases.ZIsKey = False
        Me.cmbCases.ZTableName = Nothing
        '
        'SwLabel5
        '
        Me.SwLabel5.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel5.Location = New System.Drawing.Point(238, 55)
        Me.SwLabel5.Name = "SwLabel5"
        Me.SwLabel5.Size = New System.Drawing.Size(63, 24)
        Me.SwLabel5.TabIndex = 221
        Me.SwLabel5.Text = "Case:"
        Me.SwLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel5.ZControlId = Nothing
        '
        'cbIncludeReversed
        '
        Me.cbIncludeReversed.BackColor = System.Drawing.Color.Transparent
        Me.cbIncludeReversed.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbIncludeReversed.Location = New System.Drawing.Point(788, 8)
        Me.cbIncludeReversed.Name = "cbIncludeReversed"
        Me.cbIncludeReversed.Size = New System.Drawing.Size(112, 50)
        Me.cbIncludeReversed.TabIndex = 21
        Me.cbIncludeReversed.Text = "Include Reversed"
        Me.cbIncludeReversed.UseVisualStyleBackColor = False
        Me.cbIncludeReversed.ZCheckedColor = Nothing
        Me.cbIncludeReversed.ZColumnName = ""
        Me.cbIncludeReversed.ZControlId = Nothing
        Me.cbIncludeReversed.ZDatabaseValue = Nothing
        Me.cbIncludeReversed.ZIsKey = False
        Me.cbIncludeReversed.ZSaveValue = "Y"
        Me.cbIncludeReversed.ZTableName = Nothing
        '
        'pbRefresh
        '
        Me.pbRefresh.Location = New System.Drawing.Point(667, 17)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(106, 34)
        Me.pbRefresh.TabIndex = 20
        Me.pbRefresh.Text = "Refresh"
        Me.pbRefresh.ZControlId = 0
        '
        'cbUseDates
        '
        Me.cbUseDates.BackColor = System.Drawing.Color.Transparent
        Me.cbUseDates.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbUseDates.Location = New System.Drawing.Point(33, 24)
        Me.cbUseDates.Name = "cbUseDates"
        Me.cbUseDates.Size = New System.Drawing.Size(112, 24)
        Me.cbUseDates.TabIndex = 19
        Me.cbUseDates.Text = "Use Dates"
        Me.cbUseDates.UseVisualStyleBackColor = False
        Me.cbUseDates.ZCheckedColor = Nothing
        Me.cbUseDates.ZColumnName = ""
        Me.cbUseDates.ZControlId = Nothing
        Me.cbUseDates.ZDatabaseValue = Nothing
        Me.cbUseDates.ZIsKey = False
        Me.cbUseDates.ZSaveValue = "Y"
        Me.cbUseDates.ZTableName = Nothing
        '
        'dtpFromDate
        '
        Me.dtpFromDate.Checked = False
        Me.dtpFromDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFromDate.Location = New System.Drawing.Point(241, 24)
        Me.dtpFromDate.MaxDate = New Date(2120, 1, 1, 0, 0, 0, 0)
        Me.dtpFromDate.MinDate = New Date(1975, 1, 1, 0, 0, 0, 0)
        Me.dtpFromDate.Name = "dtpFromDate"
        Me.dtpFromDate.Size = New System.Drawing.Size(152, 24)
        Me.dtpFromDate.TabIndex = 12
        Me.dtpFromDate.ZColumnName = Nothing
        Me.dtpFromDate.ZControlId = 0
        Me.dtpFromDate.ZIsKey = False
        Me.dtpFromDate.ZTableName = Nothing
        '
        'dtpToDate
        '
        Me.dtpToDate.Checked = False
        Me.dtpToDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpToDate.Location = New System.Drawing.Point(489, 24)
        Me.dtpToDate.MaxDate = New Date(2120, 1, 1, 0, 0, 0, 0)
        Me.dtpToDate.MinDate = New Date(1975, 1, 1, 0, 0, 0, 0)
        Me.dtpToDate.Name = "dtpToDate"
        Me.dtpToDate.Size = New System.Drawing.Size(152, 24)
        Me.dtpToDate.TabIndex = 11
        Me.dtpToDate.ZColumnName = Nothing
        Me.dtpToDate.ZControlId = 0
        Me.dtpToDate.ZIsKey = False
        Me.dtpToDate.ZTableName = Nothing
        '
        'lblTo
        '
        Me.lblTo.BackColor = System.Drawing.Color.Transparent
        Me.lblTo.Location = New System.Drawing.Point(441, 24)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(40, 24)
        Me.lblTo.TabIndex = 10
        Me.lblTo.Text = "To:"
        Me.lblTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTo.ZControlId = Nothing
        '
        'lblFrom
        '
        Me.lblFrom.BackColor = System.Drawing.Color.Transparent
        Me.lblFrom.Location = New System.Drawing.Point(169, 24)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(64, 24)
        Me.lblFrom.TabIndex = 8
        Me.lblFrom.Text = "From:"
        Me.lblFrom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFrom.ZControlId = Nothing
        '
        'SwLabel1
        '
        Me.SwLabel1.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel1.Location = New System.Drawing.Point(99, 565)
        Me.SwLabel1.Name = "SwLabel1"
        Me.SwLabel1.Size = New System.Drawing.Size(86, 24)
        Me.SwLabel1.TabIndex = 16
        Me.SwLabel1.Text = "Total Due:"
        Me.SwLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel1.ZControlId = Nothing
        '
        'txtTotalDue
        '
        Me.txtTotalDue.BackColor = System.Drawing.Color.White
        Me.txtTotalDue.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalDue.FormatType = C1.Win.C1Input.FormatTypeEnum.Currency
        Me.txtTotalDue.Location = New System.Drawing.Point(191, 565)
        Me.txtTotalDue.Name = "txtTotalDue"
        Me.txtTotalDue.ReadOnly = True
        Me.txtTotalDue.Size = New System.Drawing.Size(105, 24)
        Me.txtTotalDue.TabIndex = 208
        Me.txtTotalDue.Tag = Nothing
        Me.txtTotalDue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotalDue.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
        '
        'txtTotalPaid
        '
        Me.txtTotalPaid.BackColor = System.Drawing.Color.White
        Me.txtTotalPaid.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalPaid.FormatType = C1.Win.C1Input.FormatTypeEnum.Currency
        Me.txtTotalPaid.Location = New System.Drawing.Point(414, 565)
        Me.txtTotalPaid.Name = "txtTotalPaid"
        Me.txtTotalPaid.ReadOnly = True
        Me.txtTotalPaid.Size = New System.Drawing.Size(105, 24)
        Me.txtTotalPaid.TabIndex = 210
        Me.txtTotalPaid.Tag = Nothing
        Me.txtTotalPaid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotalPaid.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
        '
        'lblTotalPaid
        '
        Me.lblTotalPaid.BackColor = System.Drawing.Color.Transparent
        Me.lblTotalPaid.Location = New System.Drawing.Point(320, 565)
        Me.lblTotalPaid.Name = "lblTotalPaid"
        Me.lblTotalPaid.Size = New System.Drawing.Size(86, 24)
        Me.lblTotalPaid.TabIndex = 209
        Me.lblTotalPaid.Text = "Total Paid:"
        Me.lblTotalPaid.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTotalPaid.ZControlId = Nothing
        '
        'txtTotalBalance
        '
        Me.txtTotalBalance.BackColor = System.Drawing.Color.White
        Me.txtTotalBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalBalance.FormatType = C1.Win.C1Input.FormatTypeEnum.Currency
        Me.txtTotalBalance.Location = New System.Drawing.Point(884, 565)
        Me.txtTotalBalance.Name = "txtTotalBalance"
        Me.txtTotalBalance.ReadOnly = True
        Me.txtTotalBalance.Size = New System.Drawing.Size(105, 24)
        Me.txtTotalBalance.TabIndex = 212
        Me.txtTotalBalance.Tag = Nothing
        Me.txtTotalBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotalBalance.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
        '
        'lblOutstanding
        '
        Me.lblOutstanding.BackColor = System.Drawing.Color.Transparent
        Me.lblOutstanding.Location = New System.Drawing.Point(764, 565)
        Me.lblOutstanding.Name = "lblOutstanding"
        Me.lblOutstanding.Size = New System.Drawing.Size(110, 24)
        Me.lblOutstanding.TabIndex = 211
        Me.lblOutstanding.Text = "Balance:"
        Me.lblOutstanding.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblOutstanding.ZControlId = Nothing
        '
        'pbViewAppointments
        '
        Me.pbViewAppointments.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.pbViewAppointments.Location = New System.Drawing.Point(8, 408)
        Me.pbViewAppointments.Name = "pbViewAppointments"
        Me.pbViewAppointments.Size = New System.Drawing.Size(64, 64)
        Me.pbViewAppointments.TabIndex = 5
        Me.pbViewAppointments.Text = "View Appointments"
        Me.pbViewAppointments.ZControlId = 0
        '
        'pbPrintHistory
        '
        Me.pbPrintHistory.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.pbPrintHistory.Location = New System.Drawing.Point(8, 315)
        Me.pbPrintHistory.Name = "pbPrintHistory"
        Me.pbPrintHistory.Size = New System.Drawing.Size(64, 64)
        Me.pbPrintHistory.TabIndex = 4
        Me.pbPrintHistory.Text = "Print History"
        Me.pbPrintHistory.ZControlId = 0
        '
        'pbPrintAllReceipt
        '
        Me.pbPrintAllReceipt.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.pbPrintAllReceipt.Location = New System.Drawing.Point(8, 245)
        Me.pbPrintAllReceipt.Name = "pbPrintAllReceipt"
        Me.pbPrintAllReceipt.Size = New System.Drawing.Size(64, 64)
        Me.pbPrintAllReceipt.TabIndex = 3
        Me.pbPrintAllReceipt.Text = "Print Receipt"
        Me.pbPrintAllReceipt.ZControlId = 0
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.miReverseTransaction, Me.miReturnItem, Me.miEditTransaction, Me.miDiagnosisPointing, Me.miAdjustAllocated, Me.MenuItem1, Me.miPrintPaymentsReceipt, Me.mmuPatBalToZero, Me.mmuInsBalToZero, Me.miMembershipPrepaid, Me.miSwapPatientBalTiIns, Me.miReverseTransWithinClaim, Me.miShowDistribution})
        '
        'miReverseTransaction
        '
        Me.miReverseTransaction.Index = 0
        Me.miReverseTransaction.Text = "Reverse Transaction"
        '
        'miReturnItem
        '
        Me.miReturnItem.Index = 1
        Me.miReturnItem.Text = "Return Item"
        '
        'miEditTransaction
        '
        Me.miEditTransaction.Index = 2
        Me.miEditTransaction.Text = "Edit Transaction"
        '
        'miDiagnosisPointing
        '
        Me.miDiagnosisPointing.Index = 3
        Me.miDiagnosisPointing.Text = "Diagnosis Pointing"
        '
        'miAdjustAllocated
        '
        Me.miAdjustAllocated.Index = 4
        Me.miAdjustAllocated.Text = "Adjust Allocated Amount"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 5
        Me.MenuItem1.Text = "-"
        '
        'miPrintPaymentsReceipt
        '
        Me.miPrintPaymentsReceipt.Index = 6
        Me.miPrintPaymentsReceipt.Text = "Print Payment Only Receipt"
        '
        'mmuPatBalToZero
        '
        Me.mmuPatBalToZero.Index = 7
        Me.mmuPatBalToZero.Text = "Set Patient Bal to 0"
        '
        'mmuInsBalToZero
        '
        Me.mmuInsBalToZero.Index = 8
        Me.mmuInsBalToZero.Text = "Set Insurance Bal to 0"
        '
        'miMembershipPrepaid
        '
        Me.miMembershipPrepaid.Index = 9
        Me.miMembershipPrepaid.Text = "Set Membership Payment as Prepaid"
        '
        'miSwapPatientBalTiIns
        '
        Me.miSwapPatientBalTiIns.Index = 10
        Me.miSwapPatientBalTiIns.Text = "Swap Patient Balance to Insurance Bal"
        '
        'miReverseTransWithinClaim
        '
        Me.miReverseTransWithinClaim.Index = 11
        Me.miReverseTransWithinClaim.Text = "Reverse Trans Within Claim"
        '
        'miShowDistribution
        '
        Me.miShowDistribution.Index = 12
        Me.miShowDistribution.Text = "Show Distribution Panel"
        Me.miShowDistribution.Visible = False
        '
        'txtInsOwes
        '
        Me.txtInsOwes.BackColor = System.Drawing.Color.White
        Me.txtInsOwes.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInsOwes.FormatType = C1.Win.C1Input.FormatTypeEnum.Currency
        Me.txtInsOwes.Location = New System.Drawing.Point(884, 597)
        Me.txtInsOwes.Name = "txtInsOwes"
        Me.txtInsOwes.ReadOnly = True
        Me.txtInsOwes.Size = New System.Drawing.Size(105, 24)
        Me.txtInsOwes.TabIndex = 216
        Me.txtInsOwes.Tag = Nothing
        Me.txtInsOwes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtInsOwes.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
        '
        'lblInsOwes
        '
        Me.lblInsOwes.BackColor = System.Drawing.Color.Transparent
        Me.lblInsOwes.Location = New System.Drawing.Point(764, 597)
        Me.lblInsOwes.Name = "lblInsOwes"
        Me.lblInsOwes.Size = New System.Drawing.Size(110, 24)
        Me.lblInsOwes.TabIndex = 215
        Me.lblInsOwes.Text = "Insurance Bal:"
        Me.lblInsOwes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblInsOwes.ZControlId = Nothing
        '
        'txtPatientOwes
        '
        Me.txtPatientOwes.BackColor = System.Drawing.Color.White
        Me.txtPatientOwes.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPatientOwes.FormatType = C1.Win.C1Input.FormatTypeEnum.Currency
        Me.txtPatientOwes.Location = New System.Drawing.Point(639, 597)
        Me.txtPatientOwes.Name = "txtPatientOwes"
        Me.txtPatientOwes.ReadOnly = True
        Me.txtPatientOwes.Size = New System.Drawing.Size(105, 24)
        Me.txtPatientOwes.TabIndex = 214
        Me.txtPatientOwes.Tag = Nothing
        Me.txtPatientOwes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPatientOwes.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
        '
        'lblPatientOwes
        '
        Me.lblPatientOwes.BackColor = System.Drawing.Color.Transparent
        Me.lblPatientOwes.Location = New System.Drawing.Point(545, 597)
        Me.lblPatientOwes.Name = "lblPatientOwes"
        Me.lblPatientOwes.Size = New System.Drawing.Size(107, 24)
        Me.lblPatientOwes.TabIndex = 213
        Me.lblPatientOwes.Text = "Patient Bal:"
        Me.lblPatientOwes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPatientOwes.ZControlId = Nothing
        '
        'SwLabel127
        '
        Me.SwLabel127.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel127.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SwLabel127.ForeColor = System.Drawing.Color.RoyalBlue
        Me.SwLabel127.Location = New System.Drawing.Point(99, 597)
        Me.SwLabel127.Name = "SwLabel127"
        Me.SwLabel127.Size = New System.Drawing.Size(273, 23)
        Me.SwLabel127.TabIndex = 387
        Me.SwLabel127.Text = "Balances Splits"
        Me.SwLabel127.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel127.ZControlId = Nothing
        '
        'txtOtherBalance
        '
        Me.txtOtherBalance.BackColor = System.Drawing.Color.White
        Me.txtOtherBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOtherBalance.FormatType = C1.Win.C1Input.FormatTypeEnum.Currency
        Me.txtOtherBalance.Location = New System.Drawing.Point(639, 565)
        Me.txtOtherBalance.Name = "txtOtherBalance"
        Me.txtOtherBalance.ReadOnly = True
        Me.txtOtherBalance.Size = New System.Drawing.Size(105, 24)
        Me.txtOtherBalance.TabIndex = 389
        Me.txtOtherBalance.Tag = Nothing
        Me.txtOtherBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOtherBalance.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
        '
        'lblOther
        '
        Me.lblOther.BackColor = System.Drawing.Color.Transparent
        Me.lblOther.Location = New System.Drawing.Point(545, 565)
        Me.lblOther.Name = "lblOther"
        Me.lblOther.Size = New System.Drawing.Size(75, 24)
        Me.lblOther.TabIndex = 388
        Me.lblOther.Text = "Writeoffs:"
        Me.lblOther.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblOther.ZControlId = Nothing
        '
        'pbCreatePastDueStatment
        '
        Me.pbCreatePastDueStatment.Enabled = False
        Me.pbCreatePastDueStatment.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.pbCreatePastDueStatment.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbCreatePastDueStatment.Location = New System.Drawing.Point(8, 529)
        Me.pbCreatePastDueStatment.Name = "pbCreatePastDueStatment"
        Me.pbCreatePastDueStatment.Size = New System.Drawing.Size(64, 33)
        Me.pbCreatePastDueStatment.TabIndex = 6
        Me.pbCreatePastDueStatment.Text = "Past Due"
        Me.pbCreatePastDueStatment.ZControlId = 0
        '
        'pbUpdateBalances
        '
        Me.pbUpdateBalances.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.pbUpdateBalances.Location = New System.Drawing.Point(8, 565)
        Me.pbUpdateBalances.Name = "pbUpdateBalances"
        Me.pbUpdateBalances.Size = New System.Drawing.Size(64, 30)
        Me.pbUpdateBalances.TabIndex = 7
        Me.pbUpdateBalances.Text = "Upd Bal"
        Me.pbUpdateBalances.ZControlId = 0
        '
        'fgDistribution
        '
        Me.fgDistribution.ColumnInfo = resources.GetString("fgDistribution.ColumnInfo")
        Me.fgDistribution.ExtendLastCol = True
        Me.fgDistribution.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fgDistribution.Location = New System.Drawing.Point(86, 430)
        Me.fgDistribution.Name = "fgDistribution"
        Me.fgDistribution.Rows.DefaultSize = 25
        Me.fgDistribution.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgDistribution.Size = New System.Drawing.Size(917, 129)
        Me.fgDistribution.StyleInfo = resources.GetString("fgDistribution.StyleInfo")
        Me.fgDistribution.TabIndex = 390
        Me.fgDistribution.Visible = False
        '
        'ContextMenu2
        '
        Me.ContextMenu2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.miCreatePastDueNotice, Me.miCreatePastDueStatement})
        '
        'miCreatePastDueNotice
        '
        Me.miCreatePastDueNotice.Index = 0
        Me.miCreatePastDueNotice.Text = "Past Due Notices"
        '
        'miCreatePastDueStatement
        '
        Me.miCreatePastDueStatement.Index = 1
        Me.miCreatePastDueStatement.Text = "Past Due Statements"
        '
        'ContextMenu3
        '
        Me.ContextMenu3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.miDeleteAdjustment})
        '
        'miDeleteAdjustment
        '
        Me.miDeleteAdjustment.Index = 0
        Me.miDeleteAdjustment.Text = "Delete Adjustment (Extra Adjustment by accident, delete for ReCalc)"
        '
        'PatientFeeHistory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 592)
        Me.Controls.Add(Me.fgDistribution)
        Me.Controls.Add(Me.txtOtherBalance)
        Me.Controls.Add(Me.lblOther)
        Me.Controls.Add(Me.SwLabel127)
        Me.Controls.Add(Me.txtInsOwes)
        Me.Controls.Add(Me.lblInsOwes)
        Me.Controls.Add(Me.txtPatientOwes)
        Me.Controls.Add(Me.lblPatientOwes)
        Me.Controls.Add(Me.txtTotalBalance)
        Me.Controls.Add(Me.lblOutstanding)
        Me.Controls.Add(Me.txtTotalPaid)
        Me.Controls.Add(Me.lblTotalPaid)
        Me.Controls.Add(Me.txtTotalDue)
        Me.Controls.Add(Me.SwLabel1)
        Me.Controls.Add(Me.gbDateCriteria)
        Me.Controls.Add(Me.fgFeeHistory)
        Me.Name = "PatientFeeHistory"
        Me.Text = "Patient Transaction History"
        Me.Controls.SetChildIndex(Me.fgFeeHistory, 0)
        Me.Controls.SetChildIndex(Me.gbDateCriteria, 0)
        Me.Controls.SetChildIndex(Me.pnlStandard, 0)
        Me.Controls.SetChildIndex(Me.SwLabel1, 0)
        Me.Controls.SetChildIndex(Me.txtTotalDue, 0)
        Me.Controls.SetChildIndex(Me.lblTotalPaid, 0)
        Me.Controls.SetChildIndex(Me.txtTotalPaid, 0)
        Me.Controls.SetChildIndex(Me.lblOutstanding, 0)
        Me.Controls.SetChildIndex(Me.txtTotalBalance, 0)
        Me.Controls.SetChildIndex(Me.lblPatientOwes, 0)
        Me.Controls.SetChildIndex(Me.txtPatientOwes, 0)
        Me.Controls.SetChildIndex(Me.lblInsOwes, 0)
        Me.Controls.SetChildIndex(Me.txtInsOwes, 0)
        Me.Controls.SetChildIndex(Me.SwLabel127, 0)
        Me.Controls.SetChildIndex(Me.lblOther, 0)
        Me.Controls.SetChildIndex(Me.txtOtherBalance, 0)
        Me.Controls.SetChildIndex(Me.fgDistribution, 0)
        Me.pnlStandard.ResumeLayout(False)
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgFeeHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbDateCriteria.ResumeLayout(False)
        CType(Me.txtTotalDue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalPaid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalBalance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInsOwes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPatientOwes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOtherBalance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgDistribution, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
