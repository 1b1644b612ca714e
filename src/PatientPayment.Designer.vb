Partial Class PatientPayment
    Inherits Melralin.Solutions.swfrmStandardSave.swfrmStandardSave

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PatientPayment))
        Me.Panel3 = New Melralin.Solutions.swWindowControls.swPanel()
        Me.rbAll = New Melralin.Solutions.swWindowControls.swRadioButton()
        Me.rbCredits = New Melralin.Solutions.swWindowControls.swRadioButton()
        Me.rbBilling = New Melralin.Solutions.swWindowControls.swRadioButton()
        Me.rbOther = New Melralin.Solutions.swWindowControls.swRadioButton()
        Me.fgAvailable = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.fgBilledCodes = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pbCopay = New Melralin.Solutions.swWindowControls.swButton()
        Me.pbRemove = New Melralin.Solutions.swWindowControls.swButton()
        Me.pbAdd = New Melralin.Solutions.swWindowControls.swButton()
        Me.SwLabel17 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwLabel3 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwLabel4 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.lblOutstanding = New Melralin.Solutions.swWindowControls.swLabel()
        Me.btnPrintReceipt = New Melralin.Solutions.swWindowControls.swButtonGeneric()
        Me.txtSubTotal = New C1.Win.C1Input.C1NumericEdit()
        Me.txtTaxes = New C1.Win.C1Input.C1NumericEdit()
        Me.txtTotalDue = New C1.Win.C1Input.C1NumericEdit()
        Me.txtOutstanding = New C1.Win.C1Input.C1NumericEdit()
        Me.txtPayment1 = New C1.Win.C1Input.C1NumericEdit()
        Me.SwLabel6 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwLabel7 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.cmbCategories = New Melralin.Solutions.swWindowControls.swComboBox()
        Me.SwLabel21 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwLabel8 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.fgPayments = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.SwLabel9 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.dtpPaymentDt = New Melralin.Solutions.swWindowControls.swDateTimePicker()
        Me.lblPaymentDt = New Melralin.Solutions.swWindowControls.swLabel()
        Me.cmbFeeProfile = New Melralin.Solutions.swWindowControls.swComboBox()
        Me.SwLabel1 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwLabel2 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtPatientName = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.pbPatientSearch = New System.Windows.Forms.Button()
        Me.cmbCases = New Melralin.Solutions.swWindowControls.swComboBox()
        Me.SwLabel5 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.lblCurrentBalance = New Melralin.Solutions.swWindowControls.swLabel()
        Me.pbPostSign = New Melralin.Solutions.swWindowControls.swButtonGeneric()
        Me.pbRemovePayment = New Melralin.Solutions.swWindowControls.swButton()
        Me.btnDXPoint = New Melralin.Solutions.swWindowControls.swButtonGeneric()
        Me.pbUpdate = New Melralin.Solutions.swWindowControls.swButton()
        Me.cmbOffice = New Melralin.Solutions.swWindowControls.swComboBox()
        Me.SwLabel14 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtMessage = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.cbDoNotPrintNote = New Melralin.Solutions.swWindowControls.swCheckBox()
        Me.pbCopyLastCharges = New Melralin.Solutions.swWindowControls.swButtonGeneric()
        Me.lblPatientBalance = New Melralin.Solutions.swWindowControls.swLabel()
        Me.lblAppointmentInfo = New Melralin.Solutions.swWindowControls.swLabel()
        Me.pbCopy = New Melralin.Solutions.swWindowControls.swButton()
        Me.lblNextAppointmentDt = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtCodeSearch = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.txtAltCodeSearch = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.txtDescriptionSearch = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.pnlStandard.SuspendLayout()
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.fgAvailable, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgBilledCodes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSubTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalDue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOutstanding, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPayment1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgPayments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlStandard
        '
        Me.pnlStandard.Controls.Add(Me.pbCopyLastCharges)
        Me.pnlStandard.Controls.Add(Me.btnDXPoint)
        Me.pnlStandard.Controls.Add(Me.pbPostSign)
        Me.pnlStandard.Controls.Add(Me.btnPrintReceipt)
        Me.pnlStandard.Size = New System.Drawing.Size(80, 626)
        Me.pnlStandard.Controls.SetChildIndex(Me.swButtonClose, 0)
        Me.pnlStandard.Controls.SetChildIndex(Me.btnPrintReceipt, 0)
        Me.pnlStandard.Controls.SetChildIndex(Me.pbPostSign, 0)
        Me.pnlStandard.Controls.SetChildIndex(Me.btnDXPoint, 0)
        Me.pnlStandard.Controls.SetChildIndex(Me.pbCopyLastCharges, 0)
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.rbAll)
        Me.Panel3.Controls.Add(Me.rbCredits)
        Me.Panel3.Controls.Add(Me.rbBilling)
        Me.Panel3.Controls.Add(Me.rbOther)
        Me.Panel3.Location = New System.Drawing.Point(186, 70)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(304, 24)
        Me.Panel3.TabIndex = 8
        Me.Panel3.ZColumnName = ""
        Me.Panel3.ZPanelType = Melralin.Solutions.swWindowControls.swPanel.PanelTypes.ZCheckPanel
        '
        'rbAll
        '
        Me.rbAll.BackColor = System.Drawing.Color.Transparent
        Me.rbAll.Location = New System.Drawing.Point(248, 0)
        Me.rbAll.Name = "rbAll"
        Me.rbAll.Size = New System.Drawing.Size(56, 24)
        Me.rbAll.TabIndex = 3
        Me.rbAll.Text = "All"
        Me.rbAll.UseVisualStyleBackColor = False
        Me.rbAll.ZCheckedColor = Melralin.Globals.swColors.ZColor.ZDarkGreen
        Me.rbAll.ZColumnName = "cervical_rom_type"
        Me.rbAll.ZControlId = Nothing
        Me.rbAll.ZDatabaseValue = Nothing
        Me.rbAll.ZFamily = Nothing
        Me.rbAll.ZIsKey = False
        Me.rbAll.ZSaveValue = ""
        Me.rbAll.ZTableName = Nothing
        '
        'rbCredits
        '
        Me.rbCredits.BackColor = System.Drawing.Color.Transparent
        Me.rbCredits.Location = New System.Drawing.Point(165, 0)
        Me.rbCredits.Name = "rbCredits"
        Me.rbCredits.Size = New System.Drawing.Size(79, 24)
        Me.rbCredits.TabIndex = 2
        Me.rbCredits.Text = "Credits"
        Me.rbCredits.UseVisualStyleBackColor = False
        Me.rbCredits.ZCheckedColor = Melralin.Globals.swColors.ZColor.ZDarkGreen
        Me.rbCredits.ZColumnName = "cervical_rom_type"
        Me.rbCredits.ZControlId = Nothing
        Me.rbCredits.ZDatabaseValue = Nothing
        Me.rbCredits.ZFamily = Nothing
        Me.rbCredits.ZIsKey = False
        Me.rbCredits.ZSaveValue = ""
        Me.rbCredits.ZTableName = Nothing
        '
        'rbBilling
        '
        Me.rbBilling.BackColor = System.Drawing.Color.Transparent
        Me.rbBilling.Location = New System.Drawing.Point(0, 0)
        Me.rbBilling.Name = "rbBilling"
        Me.rbBilling.Size = New System.Drawing.Size(71, 24)
        Me.rbBilling.TabIndex = 0
        Me.rbBilling.Text = "Billing"
        Me.rbBilling.UseVisualStyleBackColor = False
        Me.rbBilling.ZCheckedColor = Melralin.Globals.swColors.ZColor.ZDarkGreen
        Me.rbBilling.ZColumnName = "cervical_rom_type"
        Me.rbBilling.ZControlId = Nothing
        Me.rbBilling.ZDatabaseValue = Nothing
        Me.rbBilling.ZFamily = 1
        Me.rbBilling.ZIsKey = False
        Me.rbBilling.ZSaveValue = ""
        Me.rbBilling.ZTableName = Nothing
        '
        'rbOther
        '
        Me.rbOther.BackColor = System.Drawing.Color.Transparent
        Me.rbOther.Location = New System.Drawing.Point(80, 0)
        Me.rbOther.Name = "rbOther"
        Me.rbOther.Size = New System.Drawing.Size(82, 24)
        Me.rbOther.TabIndex = 1
        Me.rbOther.Text = "Other"
        Me.rbOther.UseVisualStyleBackColor = False
        Me.rbOther.ZCheckedColor = Melralin.Globals.swColors.ZColor.ZDarkGreen
        Me.rbOther.ZColumnName = ""
        Me.rbOther.ZControlId = Nothing
        Me.rbOther.ZDatabaseValue = Nothing
        Me.rbOther.ZFamily = Nothing
        Me.rbOther.ZIsKey = False
        Me.rbOther.ZSaveValue = ""
        Me.rbOther.ZTableName = Nothing
        '
        'fgAvailable
        '
        Me.fgAvailable.AllowEditing = False
        Me.fgAvailable.ColumnInfo = resources.GetString("fgAvailable.ColumnInfo")
        Me.fgAvailable.ExtendLastCol = True
        Me.fgAvailable.Location = New System.Drawing.Point(98, 133)
        Me.fgAvailable.Name = "fgAvailable"
        Me.fgAvailable.Rows.DefaultSize = 23
        Me.fgAvailable.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgAvailable.Size = New System.Drawing.Size(773, 151)
        Me.fgAvailable.StyleInfo = resources.GetString("fgAvailable.StyleInfo")
        Me.fgAvailable.TabIndex = 7
        '
        'fgBilledCodes
        '
        Me.fgBilledCodes.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgBilledCodes.ColumnInfo = resources.GetString("fgBilledCodes.ColumnInfo")
        Me.fgBilledCodes.ExtendLastCol = True
        Me.fgBilledCodes.Location = New System.Drawing.Point(98, 327)
        Me.fgBilledCodes.Name = "fgBilledCodes"
        Me.fgBilledCodes.Rows.DefaultSize = 23
        Me.fgBilledCodes.Size = New System.Drawing.Size(773, 133)
        Me.fgBilledCodes.StyleInfo = resources.GetString("fgBilledCodes.StyleInfo")
        Me.fgBilledCodes.TabIndex = 12
        '
        'pbCopay
        '
        Me.pbCopay.Location = New System.Drawing.Point(575, 295)
        Me.pbCopay.Name = "pbCopay"
        Me.pbCopay.Size = New System.Drawing.Size(104, 26)
        Me.pbCopay.TabIndex = 10
        Me.pbCopay.Text = "Copay"
        Me.pbCopay.ZControlId = Nothing
        '
        'pbRemove
        '
        Me.pbRemove.Location = New System.Drawing.Point(439, 295)
        Me.pbRemove.Name = "pbRemove"
        Me.pbRemove.Size = New System.Drawing.Size(104, 26)
        Me.pbRemove.TabIndex = 9
        Me.pbRemove.Text = "Remove"
        Me.pbRemove.ZControlId = Nothing
        '
        'pbAdd
        '
        Me.pbAdd.Location = New System.Drawing.Point(303, 295)
        Me.pbAdd.Name = "pbAdd"
        Me.pbAdd.Size = New System.Drawing.Size(104, 26)
        Me.pbAdd.TabIndex = 8
        Me.pbAdd.Text = "Add"
        Me.pbAdd.ZControlId = Nothing
        '
        'SwLabel17
        '
        Me.SwLabel17.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel17.Location = New System.Drawing.Point(617, 468)
        Me.SwLabel17.Name = "SwLabel17"
        Me.SwLabel17.Size = New System.Drawing.Size(104, 24)
        Me.SwLabel17.TabIndex = 29
        Me.SwLabel17.Text = "Today's Total:"
        Me.SwLabel17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel17.ZControlId = Nothing
        '
        'SwLabel3
        '
        Me.SwLabel3.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel3.Location = New System.Drawing.Point(617, 528)
        Me.SwLabel3.Name = "SwLabel3"
        Me.SwLabel3.Size = New System.Drawing.Size(88, 24)
        Me.SwLabel3.TabIndex = 32
        Me.SwLabel3.Text = "Total Due:"
        Me.SwLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel3.ZControlId = Nothing
        '
        'SwLabel4
        '
        Me.SwLabel4.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel4.Location = New System.Drawing.Point(617, 498)
        Me.SwLabel4.Name = "SwLabel4"
        Me.SwLabel4.Size = New System.Drawing.Size(88, 24)
        Me.SwLabel4.TabIndex = 30
        Me.SwLabel4.Text = "Taxes:"
        Me.SwLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel4.ZControlId = Nothing
        '
        'lblOutstanding
        '
        Me.lblOutstanding.BackColor = System.Drawing.Color.Transparent
        Me.lblOutstanding.Location = New System.Drawing.Point(617, 588)
        Me.lblOutstanding.Name = "lblOutstanding"
        Me.lblOutstanding.Size = New System.Drawing.Size(95, 24)
        Me.lblOutstanding.TabIndex = 36
        Me.lblOutstanding.Text = "Outstanding:"
        Me.lblOutstanding.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblOutstanding.ZControlId = Nothing
        '
        'btnPrintReceipt
        '
        Me.btnPrintReceipt.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrintReceipt.Location = New System.Drawing.Point(8, 272)
        Me.btnPrintReceipt.Name = "btnPrintReceipt"
        Me.btnPrintReceipt.Size = New System.Drawing.Size(64, 64)
        Me.btnPrintReceipt.TabIndex = 2
        Me.btnPrintReceipt.Text = "Print Receipt"
        Me.btnPrintReceipt.ZControlId = Nothing
        '
        'txtSubTotal
        '
        Me.txtSubTotal.BackColor = System.Drawing.Color.White
        Me.txtSubTotal.FormatType = C1.Win.C1Input.FormatTypeEnum.Currency
        Me.txtSubTotal.Location = New System.Drawing.Point(727, 468)
        Me.txtSubTotal.Name = "txtSubTotal"
        Me.txtSubTotal.ReadOnly = True
        Me.txtSubTotal.Size = New System.Drawing.Size(123, 24)
        Me.txtSubTotal.TabIndex = 14
        Me.txtSubTotal.Tag = Nothing
        Me.txtSubTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSubTotal.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
        '
        'txtTaxes
        '
        Me.txtTaxes.BackColor = System.Drawing.Color.White
        Me.txtTaxes.FormatType = C1.Win.C1Input.FormatTypeEnum.Currency
        Me.txtTaxes.Location = New System.Drawing.Point(727, 498)
        Me.txtTaxes.Name = "txtTaxes"
        Me.txtTaxes.ReadOnly = True
        Me.txtTaxes.Size = New System.Drawing.Size(123, 24)
        Me.txtTaxes.TabIndex = 15
        Me.txtTaxes.Tag = Nothing
        Me.txtTaxes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxes.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
        '
        'txtTotalDue
        '
        Me.txtTotalDue.BackColor = System.Drawing.Color.White
        Me.txtTotalDue.FormatType = C1.Win.C1Input.FormatTypeEnum.Currency
        Me.txtTotalDue.Location = New System.Drawing.Point(727, 528)
        Me.txtTotalDue.Name = "txtTotalDue"
        Me.txtTotalDue.ReadOnly = True
        Me.txtTotalDue.Size = New System.Drawing.Size(123, 24)
        Me.txtTotalDue.TabIndex = 16
        Me.txtTotalDue.Tag = Nothing
        Me.txtTotalDue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotalDue.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
        '
        'txtOutstanding
        '
        Me.txtOutstanding.BackColor = System.Drawing.Color.White
        Me.txtOutstanding.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOutstanding.FormatType = C1.Win.C1Input.FormatTypeEnum.Currency
        Me.txtOutstanding.Location = New System.Drawing.Point(727, 588)
        Me.txtOutstanding.Name = "txtOutstanding"
        Me.txtOutstanding.ReadOnly = True
        Me.txtOutstanding.Size = New System.Drawing.Size(123, 29)
        Me.txtOutstanding.TabIndex = 18
        Me.txtOutstanding.Tag = Nothing
        Me.txtOutstanding.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOutstanding.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
        '
        'txtPayment1
        '
        Me.txtPayment1.BackColor = System.Drawing.Color.White
        Me.txtPayment1.FormatType = C1.Win.C1Input.FormatTypeEnum.Currency
        Me.txtPayment1.Location = New System.Drawing.Point(727, 558)
        Me.txtPayment1.Name = "txtPayment1"
        Me.txtPayment1.ReadOnly = True
        Me.txtPayment1.Size = New System.Drawing.Size(123, 24)
        Me.txtPayment1.TabIndex = 17
        Me.txtPayment1.Tag = Nothing
        Me.txtPayment1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPayment1.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
        '
        'SwLabel6
        '
        Me.SwLabel6.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel6.Location = New System.Drawing.Point(95, 70)
        Me.SwLabel6.Name = "SwLabel6"
        Me.SwLabel6.Size = New System.Drawing.Size(88, 24)
        Me.SwLabel6.TabIndex = 9
        Me.SwLabel6.Text = "Fee Type:"
        Me.SwLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel6.ZControlId = Nothing
        '
        'SwLabel7
        '
        Me.SwLabel7.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel7.Location = New System.Drawing.Point(503, 100)
        Me.SwLabel7.Name = "SwLabel7"
        Me.SwLabel7.Size = New System.Drawing.Size(79, 24)
        Me.SwLabel7.TabIndex = 12
        Me.SwLabel7.Text = "Category:"
        Me.SwLabel7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel7.ZControlId = Nothing
        '
        'cmbCategories
        '
        Me.cmbCategories.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCategories.Location = New System.Drawing.Point(572, 100)
        Me.cmbCategories.Name = "cmbCategories"
        Me.cmbCategories.Size = New System.Drawing.Size(299, 26)
        Me.cmbCategories.TabIndex = 6
        Me.cmbCategories.ZColumnName = Nothing
        Me.cmbCategories.ZComboBoxId = Nothing
        Me.cmbCategories.ZControlId = Nothing
        Me.cmbCategories.ZDataType = Nothing
        Me.cmbCategories.ZIsKey = False
        Me.cmbCategories.ZTableName = Nothing
        '
        'SwLabel21
        '
        Me.SwLabel21.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel21.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SwLabel21.ForeColor = System.Drawing.Color.RoyalBlue
        Me.SwLabel21.Location = New System.Drawing.Point(94, 294)
        Me.SwLabel21.Name = "SwLabel21"
        Me.SwLabel21.Size = New System.Drawing.Size(100, 33)
        Me.SwLabel21.TabIndex = 15
        Me.SwLabel21.Text = "Charges"
        Me.SwLabel21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel21.ZControlId = Nothing
        '
        'SwLabel8
        '
        Me.SwLabel8.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel8.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SwLabel8.ForeColor = System.Drawing.Color.RoyalBlue
        Me.SwLabel8.Location = New System.Drawing.Point(94, 464)
        Me.SwLabel8.Name = "SwLabel8"
        Me.SwLabel8.Size = New System.Drawing.Size(100, 32)
        Me.SwLabel8.TabIndex = 21
        Me.SwLabel8.Text = "Payments"
        Me.SwLabel8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel8.ZControlId = Nothing
        '
        'fgPayments
        '
        Me.fgPayments.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgPayments.ColumnInfo = resources.GetString("fgPayments.ColumnInfo")
        Me.fgPayments.ExtendLastCol = True
        Me.fgPayments.Location = New System.Drawing.Point(98, 496)
        Me.fgPayments.Name = "fgPayments"
        Me.fgPayments.Rows.DefaultSize = 23
        Me.fgPayments.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.fgPayments.Size = New System.Drawing.Size(507, 95)
        Me.fgPayments.StyleInfo = resources.GetString("fgPayments.StyleInfo")
        Me.fgPayments.TabIndex = 19
        '
        'SwLabel9
        '
        Me.SwLabel9.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel9.Location = New System.Drawing.Point(617, 558)
        Me.SwLabel9.Name = "SwLabel9"
        Me.SwLabel9.Size = New System.Drawing.Size(121, 24)
        Me.SwLabel9.TabIndex = 34
        Me.SwLabel9.Text = "Total Payments:"
        Me.SwLabel9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel9.ZControlId = Nothing
        '
        'dtpPaymentDt
        '
        Me.dtpPaymentDt.Checked = False
        Me.dtpPaymentDt.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpPaymentDt.Location = New System.Drawing.Point(607, 69)
        Me.dtpPaymentDt.MaxDate = New Date(2120, 1, 1, 0, 0, 0, 0)
        Me.dtpPaymentDt.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpPaymentDt.Name = "dtpPaymentDt"
        Me.dtpPaymentDt.Size = New System.Drawing.Size(264, 24)
        Me.dtpPaymentDt.TabIndex = 5
        Me.dtpPaymentDt.ZColumnName = Nothing
        Me.dtpPaymentDt.ZControlId = Nothing
        Me.dtpPaymentDt.ZIsKey = False
        Me.dtpPaymentDt.ZTableName = Nothing
        '
        'lblPaymentDt
        '
        Me.lblPaymentDt.BackColor = System.Drawing.Color.Transparent
        Me.lblPaymentDt.Location = New System.Drawing.Point(503, 70)
        Me.lblPaymentDt.Name = "lblPaymentDt"
        Me.lblPaymentDt.Size = New System.Drawing.Size(117, 24)
        Me.lblPaymentDt.TabIndex = 10
        Me.lblPaymentDt.Text = "Payment Date:"
        Me.lblPaymentDt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPaymentDt.ZControlId = Nothing
        '
        'cmbFeeProfile
        '
        Me.cmbFeeProfile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFeeProfile.Location = New System.Drawing.Point(186, 37)
        Me.cmbFeeProfile.Name = "cmbFeeProfile"
        Me.cmbFeeProfile.Size = New System.Drawing.Size(299, 26)
        Me.cmbFeeProfile.TabIndex = 3
        Me.cmbFeeProfile.ZColumnName = Nothing
        Me.cmbFeeProfile.ZComboBoxId = 44
        Me.cmbFeeProfile.ZControlId = Nothing
        Me.cmbFeeProfile.ZDataType = "Number"
        Me.cmbFeeProfile.ZIsKey = False
        Me.cmbFeeProfile.ZTableName = Nothing
        '
        'SwLabel1
        '
        Me.SwLabel1.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel1.Location = New System.Drawing.Point(95, 39)
        Me.SwLabel1.Name = "SwLabel1"
        Me.SwLabel1.Size = New System.Drawing.Size(99, 24)
        Me.SwLabel1.TabIndex = 5
        Me.SwLabel1.Text = "Fee Profile:"
        Me.SwLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel1.ZControlId = Nothing
        '
        'SwLabel2
        '
        Me.SwLabel2.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel2.Location = New System.Drawing.Point(95, 8)
        Me.SwLabel2.Name = "SwLabel2"
        Me.SwLabel2.Size = New System.Drawing.Size(99, 24)
        Me.SwLabel2.TabIndex = 0
        Me.SwLabel2.Text = "Patient:"
        Me.SwLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel2.ZControlId = Nothing
        '
        'txtPatientName
        '
        Me.txtPatientName.EnableSpellChecking = False
        Me.txtPatientName.Location = New System.Drawing.Point(186, 8)
        Me.txtPatientName.MaxLength = 30
        Me.txtPatientName.Name = "txtPatientName"
        Me.txtPatientName.ReadOnly = True
        Me.txtPatientName.Size = New System.Drawing.Size(274, 24)
        Me.txtPatientName.TabIndex = 0
        Me.txtPatientName.Z_Val_FieldReference = Nothing
        Me.txtPatientName.Z_Val_MaskEdit = ""
        Me.txtPatientName.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.ZAlphaNumeric
        Me.txtPatientName.Z_Val_Required = False
        Me.txtPatientName.Z_Val_ShowErrorIcon = False
        Me.txtPatientName.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.ZNone
        Me.txtPatientName.Z_Val_ValidText = Nothing
        Me.txtPatientName.ZColumnName = "first_name"
        Me.txtPatientName.ZControlId = 1
        Me.txtPatientName.ZDataType = Nothing
        Me.txtPatientName.ZIsKey = False
        Me.txtPatientName.ZNotesMiscKey = False
        Me.txtPatientName.ZScreenPartId = 0
        Me.txtPatientName.ZTableName = Nothing
        '
        'pbPatientSearch
        '
        Me.pbPatientSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.pbPatientSearch.Image = CType(resources.GetObject("pbPatientSearch.Image"), System.Drawing.Image)
        Me.pbPatientSearch.Location = New System.Drawing.Point(459, 8)
        Me.pbPatientSearch.Name = "pbPatientSearch"
        Me.pbPatientSearch.Size = New System.Drawing.Size(24, 26)
        Me.pbPatientSearch.TabIndex = 1
        '
        'cmbCases
        '
        Me.cmbCases.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCases.Location = New System.Drawing.Point(572, 8)
        Me.cmbCases.Name = "cmbCases"
        Me.cmbCases.Size = New System.Drawing.Size(299, 26)
        Me.cmbCases.TabIndex = 2
        Me.cmbCases.ZColumnName = Nothing
        Me.cmbCases.ZComboBoxId = Nothing
        Me.cmbCases.ZControlId = Nothing
        Me.cmbCases.ZDataType = Nothing
        Me.cmbCases.ZIsKey = False
        Me.cmbCases.ZTableName = Nothing
        '
        'SwLabel5
        '
        Me.SwLabel5.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel5.Location = New System.Drawing.Point(503, 8)
        Me.SwLabel5.Name = "SwLabel5"
        Me.SwLabel5.Size = New System.Drawing.Size(63, 24)
        Me.SwLabel5.TabIndex = 3
        Me.SwLabel5.Text = "Case:"
        Me.SwLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel5.ZControlId = Nothing
        '
        'lblCurrentBalance
        '
        Me.lblCurrentBalance.BackColor = System.Drawing.Color.Transparent
        Me.lblCurrentBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentBalance.Location = New System.Drawing.Point(203, 464)
        Me.lblCurrentBalance.Name = "lblCurrentBalance"
        Me.lblCurrentBalance.Size = New System.Drawing.Size(221, 14)
        Me.lblCurrentBalance.TabIndex = 22
        Me.lblCurrentBalance.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCurrentBalance.ZControlId = Nothing
        '
        'pbPostSign
        '
        Me.pbPostSign.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.pbPostSign.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbPostSign.Location = New System.Drawing.Point(8, 518)
        Me.pbPostSign.Name = "pbPostSign"
        Me.pbPostSign.Size = New System.Drawing.Size(64, 64)
        Me.pbPostSign.TabIndex = 5
        Me.pbPostSign.Text = "Post Sign"
        Me.pbPostSign.Visible = False
        Me.pbPostSign.ZControlId = Nothing
        '
        'pbRemovePayment
        '
        Me.pbRemovePayment.Location = New System.Drawing.Point(501, 467)
        Me.pbRemovePayment.Name = "pbRemovePayment"
        Me.pbRemovePayment.Size = New System.Drawing.Size(104, 26)
        Me.pbRemovePayment.TabIndex = 13
        Me.pbRemovePayment.Text = "Remove"
        Me.pbRemovePayment.ZControlId = Nothing
        '
        'btnDXPoint
        '
        Me.btnDXPoint.Enabled = False
        Me.btnDXPoint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDXPoint.Location = New System.Drawing.Point(8, 448)
        Me.btnDXPoint.Name = "btnDXPoint"
        Me.btnDXPoint.Size = New System.Drawing.Size(64, 64)
        Me.btnDXPoint.TabIndex = 4
        Me.btnDXPoint.Text = "DX Point"
        Me.btnDXPoint.Visible = False
        Me.btnDXPoint.ZControlId = Nothing
        '
        'pbUpdate
        '
        Me.pbUpdate.Location = New System.Drawing.Point(708, 295)
        Me.pbUpdate.Name = "pbUpdate"
        Me.pbUpdate.Size = New System.Drawing.Size(104, 26)
        Me.pbUpdate.TabIndex = 11
        Me.pbUpdate.Text = "Update"
        Me.pbUpdate.Visible = False
        Me.pbUpdate.ZControlId = Nothing
        '
        'cmbOffice
        '
        Me.cmbOffice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOffice.Location = New System.Drawing.Point(572, 39)
        Me.cmbOffice.Name = "cmbOffice"
        Me.cmbOffice.Size = New System.Drawing.Size(299, 26)
        Me.cmbOffice.TabIndex = 4
        Me.cmbOffice.ZColumnName = "office_id"
        Me.cmbOffice.ZComboBoxId = 6
        Me.cmbOffice.ZControlId = Nothing
        Me.cmbOffice.ZDataType = "Number"
        Me.cmbOffice.ZIsKey = False
        Me.cmbOffice.ZTableName = Nothing
        '
        'SwLabel14
        '
        Me.SwLabel14.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel14.Location = New System.Drawing.Point(503, 40)
        Me.SwLabel14.Name = "SwLabel14"
        Me.SwLabel14.Size = New System.Drawing.Size(63, 23)
        Me.SwLabel14.TabIndex = 7
        Me.SwLabel14.Text = "Office:"
        Me.SwLabel14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel14.ZControlId = Nothing
        '
        'txtMessage
        '
        Me.txtMessage.BackColor = System.Drawing.Color.PapayaWhip
        Me.txtMessage.EnableSpellChecking = True
        Me.txtMessage.Location = New System.Drawing.Point(98, 597)
        Me.txtMessage.MaxLength = 300
        Me.txtMessage.Multiline = True
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMessage.Size = New System.Drawing.Size(398, 26)
        Me.txtMessage.TabIndex = 20
        Me.txtMessage.Z_Val_FieldReference = Nothing
        Me.txtMessage.Z_Val_MaskEdit = ""
        Me.txtMessage.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.ZAlphaNumeric
        Me.txtMessage.Z_Val_Required = False
        Me.txtMessage.Z_Val_ShowErrorIcon = False
        Me.txtMessage.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.ZNone
        Me.txtMessage.Z_Val_ValidText = Nothing
        Me.txtMessage.ZColumnName = "message_text"
        Me.txtMessage.ZControlId = Nothing
        Me.txtMessage.ZDataType = Nothing
        Me.txtMessage.ZIsKey = False
        Me.txtMessage.ZNotesMiscKey = False
        Me.txtMessage.ZScreenPartId = 0
        Me.txtMessage.ZTableName = Nothing
        '
        'cbDoNotPrintNote
        '
        Me.cbDoNotPrintNote.BackColor = System.Drawing.Color.Transparent
        Me.cbDoNotPrintNote.Location = New System.Drawing.Point(506, 598)
        Me.cbDoNotPrintNote.Name = "cbDoNotPrintNote"
        Me.cbDoNotPrintNote.Size = New System.Drawing.Size(110, 24)
        Me.cbDoNotPrintNote.TabIndex = 21
        Me.cbDoNotPrintNote.Text = "Do not Print"
        Me.cbDoNotPrintNote.UseVisualStyleBackColor = False
        Me.cbDoNotPrintNote.ZCheckedColor = Melralin.Globals.swColors.ZColor.ZDarkGreen
        Me.cbDoNotPrintNote.ZColumnName = ""
        Me.cbDoNotPrintNote.ZControlId = Nothing
        Me.cbDoNotPrintNote.ZDatabaseValue = Nothing
        Me.cbDoNotPrintNote.ZIsKey = False
        Me.cbDoNotPrintNote.ZSaveValue = "Y"
        Me.cbDoNotPrintNote.ZTableName = Nothing
        '
        'pbCopyLastCharges
        '
        Me.pbCopyLastCharges.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.pbCopyLastCharges.Location = New System.Drawing.Point(8, 346)
        Me.pbCopyLastCharges.Name = "pbCopyLastCharges"
        Me.pbCopyLastCharges.Size = New System.Drawing.Size(64, 64)
        Me.pbCopyLastCharges.TabIndex = 3
        Me.pbCopyLastCharges.Text = "Copy Last Charge"
        Me.pbCopyLastCharges.ZControlId = Nothing
        '
        'lblPatientBalance
        '
        Me.lblPatientBalance.BackColor = System.Drawing.Color.Transparent
        Me.lblPatientBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPatientBalance.Location = New System.Drawing.Point(203, 478)
        Me.lblPatientBalance.Name = "lblPatientBalance"
        Me.lblPatientBalance.Size = New System.Drawing.Size(221, 14)
        Me.lblPatientBalance.TabIndex = 37
        Me.lblPatientBalance.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPatientBalance.ZControlId = Nothing
        '
        'lblAppointmentInfo
        '
        Me.lblAppointmentInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblAppointmentInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAppointmentInfo.Location = New System.Drawing.Point(95, 102)
        Me.lblAppointmentInfo.Name = "lblAppointmentInfo"
        Me.lblAppointmentInfo.Size = New System.Drawing.Size(135, 24)
        Me.lblAppointmentInfo.TabIndex = 38
        Me.lblAppointmentInfo.Text = "Next Appointment:"
        Me.lblAppointmentInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAppointmentInfo.ZControlId = Nothing
        '
        'pbCopy
        '
        Me.pbCopy.Location = New System.Drawing.Point(412, 101)
        Me.pbCopy.Name = "pbCopy"
        Me.pbCopy.Size = New System.Drawing.Size(73, 26)
        Me.pbCopy.TabIndex = 39
        Me.pbCopy.Text = "Copy"
        Me.pbCopy.ZControlId = Nothing
        '
        'lblNextAppointmentDt
        '
        Me.lblNextAppointmentDt.BackColor = System.Drawing.Color.Transparent
        Me.lblNextAppointmentDt.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNextAppointmentDt.ForeColor = System.Drawing.Color.Red
        Me.lblNextAppointmentDt.Location = New System.Drawing.Point(223, 102)
        Me.lblNextAppointmentDt.Name = "lblNextAppointmentDt"
        Me.lblNextAppointmentDt.Size = New System.Drawing.Size(184, 24)
        Me.lblNextAppointmentDt.TabIndex = 40
        Me.lblNextAppointmentDt.Text = "None"
        Me.lblNextAppointmentDt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNextAppointmentDt.ZControlId = Nothing
        '
        'txtCodeSearch
        '
        Me.txtCodeSearch.BackColor = System.Drawing.SystemColors.Control
        Me.txtCodeSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCodeSearch.EnableSpellChecking = False
        Me.txtCodeSearch.ForeColor = System.Drawing.Color.SteelBlue
        Me.txtCodeSearch.Location = New System.Drawing.Point(99, 134)
        Me.txtCodeSearch.MaxLength = 30
        Me.txtCodeSearch.Name = "txtCodeSearch"
        Me.txtCodeSearch.Size = New System.Drawing.Size(72, 24)
        Me.txtCodeSearch.TabIndex = 41
        Me.txtCodeSearch.Text = "Code"
        Me.txtCodeSearch.Z_Val_FieldReference = Nothing
        Me.txtCodeSearch.Z_Val_MaskEdit = ""
        Me.txtCodeSearch.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.ZAlphaNumeric
        Me.txtCodeSearch.Z_Val_Required = False
        Me.txtCodeSearch.Z_Val_ShowErrorIcon = False
        Me.txtCodeSearch.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.ZNone
        Me.txtCodeSearch.Z_Val_ValidText = Nothing
        Me.txtCodeSearch.ZColumnName = ""
        Me.txtCodeSearch.ZControlId = 1
        Me.txtCodeSearch.ZDataType = Nothing
        Me.txtCodeSearch.ZIsKey = False
        Me.txtCodeSearch.ZNotesMiscKey = False
        Me.txtCodeSearch.ZScreenPartId = 0
        Me.txtCodeSearch.ZTableName = Nothing
        '
        'txtAltCodeSearch
        '
        Me.txtAltCodeSearch.BackColor = System.Drawing.SystemColors.Control
        Me.txtAltCodeSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAltCodeSearch.EnableSpellChecking = False
        Me.txtAltCodeSearch.ForeColor = System.Drawing.Color.SteelBlue
        Me.txtAltCodeSearch.Location = New System.Drawing.Point(170, 134)
        Me.txtAltCodeSearch.MaxLength = 30
        Me.txtAltCodeSearch.Name = "txtAltCodeSearch"
        Me.txtAltCodeSearch.Size = New System.Drawing.Size(72, 24)
        Me.txtAltCodeSearch.TabIndex = 42
        Me.txtAltCodeSearch.Text = "Alt Code"
        Me.txtAltCodeSearch.Z_Val_FieldReference = Nothing
        Me.txtAltCodeSearch.Z_Val_MaskEdit = ""
        Me.txtAltCodeSearch.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.ZAlphaNumeric
        Me.txtAltCodeSearch.Z_Val_Required = False
        Me.txtAltCodeSearch.Z_Val_ShowErrorIcon = False
        Me.txtAltCodeSearch.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.ZNone
        Me.txtAltCodeSearch.Z_Val_ValidText = Nothing
        Me.txtAltCodeSearch.ZColumnName = ""
        Me.txtAltCodeSearch.ZControlId = 1
        Me.txtAltCodeSearch.ZDataType = Nothing
        Me.txtAltCodeSearch.ZIsKey = False
        Me.txtAltCodeSearch.ZNotesMiscKey = False
        Me.txtAltCodeSearch.ZScreenPartId = 0
        Me.txtAltCodeSearch.ZTableName = Nothing
        '
        'txtDescriptionSearch
        '
        Me.txtDescriptionSearch.BackColor = System.Drawing.SystemColors.Control
        Me.txtDescriptionSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDescriptionSearch.EnableSpellChecking = False
        Me.txtDescriptionSearch.ForeColor = System.Drawing.Color.SteelBlue
        Me.txtDescriptionSearch.Location = New System.Drawing.Point(241, 134)
        Me.txtDescriptionSearch.MaxLength = 30
        Me.txtDescriptionSearch.Name = "txtDescriptionSearch"
        Me.txtDescriptionSearch.Size = New System.Drawing.Size(414, 24)
        Me.txtDescriptionSearch.TabIndex = 43
        Me.txtDescriptionSearch.Text = "Description"
        Me.txtDescriptionSearch.Z_Val_FieldReference = Nothing
        Me.txtDescriptionSearch.Z_Val_MaskEdit = ""
        Me.txtDescriptionSearch.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.ZAlphaNumeric
        Me.txtDescriptionSearch.Z_Val_Required = False
        Me.txtDescriptionSearch.Z_Val_ShowErrorIcon = False
        Me.txtDescriptionSearch.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.ZNone
        Me.txtDescriptionSearch.Z_Val_ValidText = Nothing
        Me.txtDescriptionSearch.ZColumnName = ""
        Me.txtDescriptionSearch.ZControlId = 1
        Me.txtDescriptionSearch.ZDataType = Nothing
        Me.txtDescriptionSearch.ZIsKey = False
        Me.txtDescriptionSearch.ZNotesMiscKey = False
        Me.txtDescriptionSearch.ZScreenPartId = 0
        Me.txtDescriptionSearch.ZTableName = Nothing
        '
        'PatientPayment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(875, 626)
        Me.Controls.Add(Me.txtDescriptionSearch)
        Me.Controls.Add(Me.txtAltCodeSearch)
        Me.Controls.Add(Me.txtCodeSearch)
        Me.Controls.Add(Me.lblNextAppointmentDt)
        Me.Controls.Add(Me.pbCopy)
        Me.Controls.Add(Me.lblAppointmentInfo)
        Me.Controls.Add(Me.lblPatientBalance)
        Me.Controls.Add(Me.cbDoNotPrintNote)
        Me.Controls.Add(Me.txtMessage)
        Me.Controls.Add(Me.cmbOffice)
        Me.Controls.Add(Me.SwLabel14)
        Me.Controls.Add(Me.pbUpdate)
        Me.Controls.Add(Me.pbRemovePayment)
        Me.Controls.Add(Me.lblCurrentBalance)
        Me.Controls.Add(Me.cmbCases)
        Me.Controls.Add(Me.SwLabel5)
        Me.Controls.Add(Me.pbPatientSearch)
        Me.Controls.Add(Me.txtPatientName)
        Me.Controls.Add(Me.SwLabel2)
        Me.Controls.Add(Me.cmbFeeProfile)
        Me.Controls.Add(Me.SwLabel1)
        Me.Controls.Add(Me.dtpPaymentDt)
        Me.Controls.Add(Me.lblPaymentDt)
        Me.Controls.Add(Me.fgPayments)
        Me.Controls.Add(Me.SwLabel8)
        Me.Controls.Add(Me.cmbCategories)
        Me.Controls.Add(Me.SwLabel7)
        Me.Controls.Add(Me.SwLabel6)
        Me.Controls.Add(Me.txtOutstanding)
        Me.Controls.Add(Me.txtPayment1)
        Me.Controls.Add(Me.txtTotalDue)
        Me.Controls.Add(Me.txtTaxes)
        Me.Controls.Add(Me.txtSubTotal)
        Me.Controls.Add(Me.lblOutstanding)
        Me.Controls.Add(Me.SwLabel4)
        Me.Controls.Add(Me.SwLabel3)
        Me.Controls.Add(Me.SwLabel17)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.fgAvailable)
        Me.Controls.Add(Me.fgBilledCodes)
        Me.Controls.Add(Me.pbAdd)
        Me.Controls.Add(Me.pbRemove)
        Me.Controls.Add(Me.pbCopay)
        Me.Controls.Add(Me.SwLabel9)
        Me.Controls.Add(Me.SwLabel21)
        Me.Name = "PatientPayment"
        Me.Text = "Patient Payment"
        Me.Controls.SetChildIndex(Me.SwLabel21, 0)
        Me.Controls.SetChildIndex(Me.SwLabel9, 0)
        Me.Controls.SetChildIndex(Me.pbCopay, 0)
        Me.Controls.SetChildIndex(Me.pbRemove, 0)
        Me.Controls.SetChildIndex(Me.pbAdd, 0)
        Me.Controls.SetChildIndex(Me.fgBilledCodes, 0)
        Me.Controls.SetChildIndex(Me.fgAvailable, 0)
        Me.Controls.SetChildIndex(Me.Panel3, 0)
        Me.Controls.SetChildIndex(Me.SwLabel17, 0)
        Me.Controls.SetChildIndex(Me.SwLabel3, 0)
        Me.Controls.SetChildIndex(Me.SwLabel4, 0)
        Me.Controls.SetChildIndex(Me.lblOutstanding, 0)
        Me.Controls.SetChildIndex(Me.txtSubTotal, 0)
        Me.Controls.SetChildIndex(Me.txtTaxes, 0)
        Me.Controls.SetChildIndex(Me.txtTotalDue, 0)
        Me.Controls.SetChildIndex(Me.txtPayment1, 0)
        Me.Controls.SetChildIndex(Me.txtOutstanding, 0)
        Me.Controls.SetChildIndex(Me.SwLabel6, 0)
        Me.Controls.SetChildIndex(Me.SwLabel7, 0)
        Me.Controls.SetChildIndex(Me.cmbCategories, 0)
        Me.Controls.SetChildIndex(Me.pnlStandard, 0)
        Me.Controls.SetChildIndex(Me.SwLabel8, 0)
        Me.Controls.SetChildIndex(Me.fgPayments, 0)
        Me.Controls.SetChildIndex(Me.lblPaymentDt, 0)
        Me.Controls.SetChildIndex(Me.dtpPaymentDt, 0)
        Me.Controls.SetChildIndex(Me.SwLabel1, 0)
        Me.Controls.SetChildIndex(Me.cmbFeeProfile, 0)
        Me.Controls.SetChildIndex(Me.SwLabel2, 0)
        Me.Controls.SetChildIndex(Me.txtPatientName, 0)
        Me.Controls.SetChildIndex(Me.pbPatientSearch, 0)
        Me.Controls.SetChildIndex(Me.SwLabel5, 0)
        Me.Controls.SetChildIndex(Me.cmbCases, 0)
        Me.Controls.SetChildIndex(Me.lblCurrentBalance, 0)
        Me.Controls.SetChildIndex(Me.pbRemovePayment, 0)
        Me.Controls.SetChildIndex(Me.pbUpdate, 0)
        Me.Controls.SetChildIndex(Me.SwLabel14, 0)
        Me.Controls.SetChildIndex(Me.cmbOffice, 0)
        Me.Controls.SetChildIndex(Me.txtMessage, 0)
        Me.Controls.SetChildIndex(Me.cbDoNotPrintNote, 0)
        Me.Controls.SetChildIndex(Me.lblPatientBalance, 0)
        Me.Controls.SetChildIndex(Me.lblAppointmentInfo, 0)
        Me.Controls.SetChildIndex(Me.pbCopy, 0)
        Me.Controls.SetChildIndex(Me.lblNextAppointmentDt, 0)
        Me.Controls.SetChildIndex(Me.txtCodeSearch, 0)
        Me.Controls.SetChildIndex(Me.txtAltCodeSearch, 0)
        Me.Controls.SetChildIndex(Me.txtDescriptionSearch, 0)
        Me.pnlStandard.ResumeLayout(False)
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        CType(Me.fgAvailable, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgBilledCodes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSubTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalDue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOutstanding, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPayment1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgPayments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
