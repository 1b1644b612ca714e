#Region " Patient Edit "

Partial Public Class PatientEdit
    Inherits swfrmstandardsave.swfrmStandardSave

#Region " Initialize Component "

    <DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PatientEdit))
        Me.SwLabel1 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtFirstName = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel2 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwLabel3 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwLabel4 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwLabel5 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.lblState = New Melralin.Solutions.swWindowControls.swLabel()
        Me.lblZip = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtLastName = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.txtAddress1 = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.txtAddress2 = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.txtCity = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.txtZip = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.cmbState = New Melralin.Solutions.swWindowControls.swComboBox()
        Me.txtPhone1 = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.txtPhone2 = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel8 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwLabel9 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwLabel10 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtEmailAddress = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel11 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtDateOfBirth = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel12 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.rbFemale = New Melralin.Solutions.swWindowControls.swRadioButton()
        Me.rbMale = New Melralin.Solutions.swWindowControls.swRadioButton()
        Me.txtSsn = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.lblSSN = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtPatientId = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.cmbTitle = New Melralin.Solutions.swWindowControls.swComboBox()
        Me.SwLabel16 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.TabControl1 = New Melralin.Solutions.swWindowControls.swTabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.SwCheckBox3 = New Melralin.Solutions.swWindowControls.swCheckBox()
        Me.SwCheckBox2 = New Melralin.Solutions.swWindowControls.swCheckBox()
        Me.SwLabel43 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwTextBox13 = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel41 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwTextBox12 = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel40 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwTextBox11 = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwCheckBox1 = New Melralin.Solutions.swWindowControls.swCheckBox()
        Me.txtSmsGateway = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.cmbSmsProvider = New Melralin.Solutions.swWindowControls.swComboBox()
        Me.SwLabel28 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtMobilePhone1 = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel19 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwLabel13 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtNickName = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwTextBox3 = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel27 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwTextBox1 = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel26 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.dtpStartDt = New Melralin.Solutions.swWindowControls.swDateTimePicker()
        Me.SwLabel46 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.cmbSource = New Melralin.Solutions.swWindowControls.swComboBox()
        Me.SwLabel45 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwLabel42 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtRepEmail = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwTextBox9 = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel39 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwTextBox8 = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel38 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.lvRace = New Melralin.Solutions.swWindowControls.swListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.cmbPreferedContact = New Melralin.Solutions.swWindowControls.swComboBox()
        Me.SwLabel21 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.cmbLanguage = New Melralin.Solutions.swWindowControls.swComboBox()
        Me.SwLabel18 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.cmbEthnicity = New Melralin.Solutions.swWindowControls.swComboBox()
        Me.lblEthnicity = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwLabel20 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwLabel17 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwTextBox6 = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel7 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtScannedId = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel6 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwCheckBox9 = New Melralin.Solutions.swWindowControls.swCheckBox()
        Me.cmbStatus = New Melralin.Solutions.swWindowControls.swComboBox()
        Me.SwLabel29 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwTextBox4 = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel25 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.lblEclipsePatientId = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtEclipsePatientId = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.cmbMaritalStatus = New Melralin.Solutions.swWindowControls.swComboBox()
        Me.cmbRace = New Melralin.Solutions.swWindowControls.swComboBox()
        Me.lblRace = New Melralin.Solutions.swWindowControls.swLabel()
        Me.lblMaritalStatus = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwLabel15 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwTextBox2 = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.txtContactPref = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.SwCheckBox4 = New Melralin.Solutions.swWindowControls.swCheckBox()
        Me.txtGeneralNote = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel44 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwPanel19 = New Melralin.Solutions.swWindowControls.swPanel()
        Me.rbEmail = New Melralin.Solutions.swWindowControls.swRadioButton()
        Me.rbNone = New Melralin.Solutions.swWindowControls.swRadioButton()
        Me.rbText = New Melralin.Solutions.swWindowControls.swRadioButton()
        Me.rbEmailAndText = New Melralin.Solutions.swWindowControls.swRadioButton()
        Me.SwLabel24 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtCheckOutAlert = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.txtCheckInAlert = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.txtBookedAlert = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel23 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwLabel22 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwLabel14 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.cmbKinRelationship = New Melralin.Solutions.swWindowControls.swComboBox()
        Me.SwTextBox7 = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel35 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.lbRelationship = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtKinZipCode = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel37 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtKinState = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel36 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtKinCity = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.city = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtKinPhone = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel34 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtKinCountry = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel33 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtKinAddress = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel32 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtKinLastName = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel31 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtKinFirstName = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel30 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.fgPatientCustomQuestions = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.SwLabel47 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.btnScanCode = New Melralin.Solutions.swWindowControls.swButtonGeneric()
        Me.btnXRayExport = New Melralin.Solutions.swWindowControls.swButtonGeneric()
        Me.SwButtonGeneric1 = New Melralin.Solutions.swWindowControls.swButtonGeneric()
        Me.btnPrintLabel = New Melralin.Solutions.swWindowControls.swButtonGeneric()
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.miEdit = New System.Windows.Forms.MenuItem()
        Me.pnlStandard.SuspendLayout()
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SwPanel19.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        CType(Me.fgPatientCustomQuestions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlStandard
        '
        Me.pnlStandard.Controls.Add(Me.btnPrintLabel)
        Me.pnlStandard.Controls.Add(Me.SwButtonGeneric1)
        Me.pnlStandard.Controls.Add(Me.btnXRayExport)
        Me.pnlStandard.Controls.Add(Me.btnScanCode)
        Me.pnlStandard.Size = New System.Drawing.Size(88, 585)
        Me.pnlStandard.Controls.SetChildIndex(Me.swButtonClose, 0)
        Me.pnlStandard.Controls.SetChildIndex(Me.btnScanCode, 0)
        Me.pnlStandard.Controls.SetChildIndex(Me.btnXRayExport, 0)
        Me.pnlStandard.Controls.SetChildIndex(Me.SwButtonGeneric1, 0)
        Me.pnlStandard.Controls.SetChildIndex(Me.btnPrintLabel, 0)
        '
        'SwLabel1
        '
        Me.SwLabel1.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel1.Location = New System.Drawing.Point(16, 90)
        Me.SwLabel1.Name = "SwLabel1"
        Me.SwLabel1.Size = New System.Drawing.Size(140, 31)
        Me.SwLabel1.TabIndex = 5
        Me.SwLabel1.Text = "First Name:"
        Me.SwLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel1.ZControlId = 0
        '
        'txtFirstName
        '
        Me.txtFirstName.EnableSpellChecking = False
        Me.txtFirstName.Location = New System.Drawing.Point(168, 98)
        Me.txtFirstName.MaxLength = 30
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(280, 24)
        Me.txtFirstName.TabIndex = 6
        Me.txtFirstName.Z_Val_FieldReference = Nothing
        Me.txtFirstName.Z_Val_MaskEdit = ""
        Me.txtFirstName.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtFirstName.Z_Val_Required = False
        Me.txtFirstName.Z_Val_ShowErrorIcon = False
        Me.txtFirstName.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtFirstName.Z_Val_ValidText = Nothing
        Me.txtFirstName.ZColumnName = "first_name"
        Me.txtFirstName.ZControlId = 1
        Me.txtFirstName.ZDataType = Nothing
        Me.txtFirstName.ZIsKey = False
        Me.txtFirstName.ZNotesMiscKey = False
        Me.txtFirstName.ZScreenPartId = 0
        Me.txtFirstName.ZTableName = Nothing
        '
        'SwLabel2
        '
        Me.SwLabel2.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel2.Location = New System.Drawing.Point(16, 123)
        Me.SwLabel2.Name = "SwLabel2"
        Me.SwLabel2.Size = New System.Drawing.Size(140, 30)
        Me.SwLabel2.TabIndex = 7
        Me.SwLabel2.Text = "Last Name:"
        Me.SwLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel2.ZControlId = 0
        '
        'SwLabel3
        '
        Me.SwLabel3.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel3.Location = New System.Drawing.Point(16, 213)
        Me.SwLabel3.Name = "SwLabel3"
        Me.SwLabel3.Size = New System.Drawing.Size(140, 30)
        Me.SwLabel3.TabIndex = 11
        Me.SwLabel3.Text = "Address 1:"
        Me.SwLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel3.ZControlId = 0
        '
        'SwLabel4
        '
        Me.SwLabel4.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel4.Location = New System.Drawing.Point(16, 243)
        Me.SwLabel4.Name = "SwLabel4"
        Me.SwLabel4.Size = New System.Drawing.Size(140, 31)
        Me.SwLabel4.TabIndex = 13
        Me.SwLabel4.Text = "Address 2:"
        Me.SwLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel4.ZControlId = 0
        '
        'SwLabel5
        '
        Me.SwLabel5.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel5.Location = New System.Drawing.Point(16, 273)
        Me.SwLabel5.Name = "SwLabel5"
        Me.SwLabel5.Size = New System.Drawing.Size(140, 30)
        Me.SwLabel5.TabIndex = 15
        Me.SwLabel5.Text = "City:"
        Me.SwLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel5.ZControlId = 0
        '
        'lblState
        '
        Me.lblState.BackColor = System.Drawing.Color.Transparent
        Me.lblState.Location = New System.Drawing.Point(16, 304)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(140, 30)
        Me.lblState.TabIndex = 17
        Me.lblState.Text = "State:"
        Me.lblState.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblState.ZControlId = 0
        '
        'lblZip
        '
        Me.lblZip.BackColor = System.Drawing.Color.Transparent
        Me.lblZip.Location = New System.Drawing.Point(16, 339)
        Me.lblZip.Name = "lblZip"
        Me.lblZip.Size = New System.Drawing.Size(140, 30)
        Me.lblZip.TabIndex = 19
        Me.lblZip.Text = "Zip Code:"
        Me.lblZip.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblZip.ZControlId = 0
        '
        'txtLastName
        '
        Me.txtLastName.EnableSpellChecking = False
        Me.txtLastName.Location = New System.Drawing.Point(168, 126)
        Me.txtLastName.MaxLength = 30
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(280, 24)
        Me.txtLastName.TabIndex = 8
        Me.txtLastName.Z_Val_FieldReference = Nothing
        Me.txtLastName.Z_Val_MaskEdit = ""
        Me.txtLastName.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtLastName.Z_Val_Required = False
        Me.txtLastName.Z_Val_ShowErrorIcon = False
        Me.txtLastName.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtLastName.Z_Val_ValidText = Nothing
        Me.txtLastName.ZColumnName = "last_name"
        Me.txtLastName.ZControlId = 2
        Me.txtLastName.ZDataType = Nothing
        Me.txtLastName.ZIsKey = False
        Me.txtLastName.ZNotesMiscKey = False
        Me.txtLastName.ZScreenPartId = 0
        Me.txtLastName.ZTableName = Nothing
        '
        'txtAddress1
        '
        Me.txtAddress1.EnableSpellChecking = False
        Me.txtAddress1.Location = New System.Drawing.Point(168, 216)
        Me.txtAddress1.MaxLength = 40
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.Size = New System.Drawing.Size(280, 24)
        Me.txtAddress1.TabIndex = 12
        Me.txtAddress1.Z_Val_FieldReference = Nothing
        Me.txtAddress1.Z_Val_MaskEdit = ""
        Me.txtAddress1.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtAddress1.Z_Val_Required = False
        Me.txtAddress1.Z_Val_ShowErrorIcon = False
        Me.txtAddress1.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtAddress1.Z_Val_ValidText = Nothing
        Me.txtAddress1.ZColumnName = "address_1"
        Me.txtAddress1.ZControlId = 3
        Me.txtAddress1.ZDataType = Nothing
        Me.txtAddress1.ZIsKey = False
        Me.txtAddress1.ZNotesMiscKey = False
        Me.txtAddress1.ZScreenPartId = 0
        Me.txtAddress1.ZTableName = Nothing
        '
        'txtAddress2
        '
        Me.txtAddress2.EnableSpellChecking = False
        Me.txtAddress2.Location = New System.Drawing.Point(168, 246)
        Me.txtAddress2.MaxLength = 40
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.Size = New System.Drawing.Size(280, 24)
        Me.txtAddress2.TabIndex = 14
        Me.txtAddress2.Z_Val_FieldReference = Nothing
        Me.txtAddress2.Z_Val_MaskEdit = ""
        Me.txtAddress2.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtAddress2.Z_Val_Required = False
        Me.txtAddress2.Z_Val_ShowErrorIcon = False
        Me.txtAddress2.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtAddress2.Z_Val_ValidText = Nothing
        Me.txtAddress2.ZColumnName = "address_2"
        Me.txtAddress2.ZControlId = 0
        Me.txtAddress2.ZDataType = Nothing
        Me.txtAddress2.ZIsKey = False
        Me.txtAddress2.ZNotesMiscKey = False
        Me.txtAddress2.ZScreenPartId = 0
        Me.txtAddress2.ZTableName = Nothing
        '
        'txtCity
        '
        Me.txtCity.EnableSpellChecking = False
        Me.txtCity.Location = New System.Drawing.Point(168, 276)
        Me.txtCity.MaxLength = 40
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(280, 24)
        Me.txtCity.TabIndex = 16
        Me.txtCity.Z_Val_FieldReference = Nothing
        Me.txtCity.Z_Val_MaskEdit = ""
        Me.txtCity.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtCity.Z_Val_Required = False
        Me.txtCity.Z_Val_ShowErrorIcon = False
        Me.txtCity.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtCity.Z_Val_ValidText = Nothing
        Me.txtCity.ZColumnName = "city"
        Me.txtCity.ZControlId = 0
        Me.txtCity.ZDataType = Nothing
        Me.txtCity.ZIsKey = False
        Me.txtCity.ZNotesMiscKey = False
        Me.txtCity.ZScreenPartId = 0
        Me.txtCity.ZTableName = Nothing
        '
        'txtZip
        '
        Me.txtZip.EnableSpellChecking = False
        Me.txtZip.Location = New System.Drawing.Point(168, 342)
        Me.txtZip.MaxLength = 20
        Me.txtZip.Name = "txtZip"
        Me.txtZip.Size = New System.Drawing.Size(121, 24)
        Me.txtZip.TabIndex = 20
        Me.txtZip.Text = "_____"
        Me.txtZip.Z_Val_FieldReference = Nothing
        Me.txtZip.Z_Val_MaskEdit = "#####"
        Me.txtZip.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtZip.Z_Val_Required = False
        Me.txtZip.Z_Val_ShowErrorIcon = False
        Me.txtZip.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.MaskedValidation
        Me.txtZip.Z_Val_ValidText = Nothing
        Me.txtZip.ZColumnName = "zip"
        Me.txtZip.ZControlId = 0
        Me.txtZip.ZDataType = Nothing
        Me.txtZip.ZIsKey = False
        Me.txtZip.ZNotesMiscKey = False
        Me.txtZip.ZScreenPartId = 0
        Me.txtZip.ZTableName = Nothing
        '
        'cmbState
        '
        Me.cmbState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbState.Location = New System.Drawing.Point(168, 307)
        Me.cmbState.Name = "cmbState"
        Me.cmbState.Size = New System.Drawing.Size(121, 26)
        Me.cmbState.TabIndex = 18
        Me.cmbState.ZColumnName = "state"
        Me.cmbState.ZComboBoxId = 2
        Me.cmbState.ZControlId = 0
        Me.cmbState.ZDataType = "String"
        Me.cmbState.ZIsKey = False
        Me.cmbState.ZTableName = Nothing
        '
        'txtPhone1
        '
        Me.txtPhone1.EnableSpellChecking = False
        Me.txtPhone1.Location = New System.Drawing.Point(168, 372)
        Me.txtPhone1.MaxLength = 50
        Me.txtPhone1.Name = "txtPhone1"
        Me.txtPhone1.Size = New System.Drawing.Size(121, 24)
        Me.txtPhone1.TabIndex = 22
        Me.txtPhone1.Text = "(___) ___-____"
        Me.txtPhone1.Z_Val_FieldReference = Nothing
        Me.txtPhone1.Z_Val_MaskEdit = "(###) ###-####"
        Me.txtPhone1.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtPhone1.Z_Val_Required = False
        Me.txtPhone1.Z_Val_ShowErrorIcon = False
        Me.txtPhone1.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.MaskedValidation
        Me.txtPhone1.Z_Val_ValidText = Nothing
        Me.txtPhone1.ZColumnName = "phone_1"
        Me.txtPhone1.ZControlId = 0
        Me.txtPhone1.ZDataType = Nothing
        Me.txtPhone1.ZIsKey = False
        Me.txtPhone1.ZNotesMiscKey = False
        Me.txtPhone1.ZScreenPartId = 0
        Me.txtPhone1.ZTableName = Nothing
        '
        'txtPhone2
        '
        Me.txtPhone2.EnableSpellChecking = False
        Me.txtPhone2.Location = New System.Drawing.Point(170, 403)
        Me.txtPhone2.MaxLength = 50
        Me.txtPhone2.Name = "txtPhone2"
        Me.txtPhone2.Size = New System.Drawing.Size(119, 24)
        Me.txtPhone2.TabIndex = 26
        Me.txtPhone2.Text = "(___) ___-____"
        Me.txtPhone2.Z_Val_FieldReference = Nothing
        Me.txtPhone2.Z_Val_MaskEdit = "(###) ###-####"
        Me.txtPhone2.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtPhone2.Z_Val_Required = False
        Me.txtPhone2.Z_Val_ShowErrorIcon = False
        Me.txtPhone2.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.MaskedValidation
        Me.txtPhone2.Z_Val_ValidText = Nothing
        Me.txtPhone2.ZColumnName = "phone_2"
        Me.txtPhone2.ZControlId = 0
        Me.txtPhone2.ZDataType = Nothing
        Me.txtPhone2.ZIsKey = False
        Me.txtPhone2.ZNotesMiscKey = False
        Me.txtPhone2.ZScreenPartId = 0
        Me.txtPhone2.ZTableName = Nothing
        '
        'SwLabel8
        '
        Me.SwLabel8.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel8.Location = New System.Drawing.Point(16, 369)
        Me.SwLabel8.Name = "SwLabel8"
        Me.SwLabel8.Size = New System.Drawing.Size(140, 30)
        Me.SwLabel8.TabIndex = 21
        Me.SwLabel8.Text = "Phone 1:"
        Me.SwLabel8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel8.ZControlId = 0
        '
        'SwLabel9
        '
        Me.SwLabel9.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel9.Location = New System.Drawing.Point(16, 400)
        Me.SwLabel9.Name = "SwLabel9"
        Me.SwLabel9.Size = New System.Drawing.Size(140, 30)
        Me.SwLabel9.TabIndex = 25
        Me.SwLabel9.Text = "Phone 2:"
        Me.SwLabel9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel9.ZControlId = 0
        '
        'SwLabel10
        '
        Me.SwLabel10.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel10.Location = New System.Drawing.Point(16, 463)
        Me.SwLabel10.Name = "SwLabel10"
        Me.SwLabel10.Size = New System.Drawing.Size(140, 30)
        Me.SwLabel10.TabIndex = 33
        Me.SwLabel10.Text = "E Mail Address:"
        Me.SwLabel10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel10.ZControlId = 0
        '
        'txtEmailAddress
        '
        Me.txtEmailAddress.EnableSpellChecking = False
        Me.txtEmailAddress.Location = New System.Drawing.Point(168, 463)
        Me.txtEmailAddress.MaxLength = 50
        Me.txtEmailAddress.Name = "txtEmailAddress"
        Me.txtEmailAddress.Size = New System.Drawing.Size(456, 24)
        Me.txtEmailAddress.TabIndex = 34
        Me.txtEmailAddress.Z_Val_FieldReference = Nothing
        Me.txtEmailAddress.Z_Val_MaskEdit = ""
        Me.txtEmailAddress.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtEmailAddress.Z_Val_Required = False
        Me.txtEmailAddress.Z_Val_ShowErrorIcon = False
        Me.txtEmailAddress.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtEmailAddress.Z_Val_ValidText = Nothing
        Me.txtEmailAddress.ZColumnName = "email_address"
        Me.txtEmailAddress.ZControlId = 0
        Me.txtEmailAddress.ZDataType = Nothing
        Me.txtEmailAddress.ZIsKey = False
        Me.txtEmailAddress.ZNotesMiscKey = False
        Me.txtEmailAddress.ZScreenPartId = 0
        Me.txtEmailAddress.ZTableName = Nothing
        '
        'SwLabel11
        '
        Me.SwLabel11.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel11.Location = New System.Drawing.Point(16, 495)
        Me.SwLabel11.Name = "SwLabel11"
        Me.SwLabel11.Size = New System.Drawing.Size(140, 30)
        Me.SwLabel11.TabIndex = 35
        Me.SwLabel11.Text = "Date of Birth:"
        Me.SwLabel11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel11.ZControlId = 0
        '
        'txtDateOfBirth
        '
        Me.txtDateOfBirth.EnableSpellChecking = False
        Me.txtDateOfBirth.Location = New System.Drawing.Point(168, 495)
        Me.txtDateOfBirth.MaxLength = 50
        Me.txtDateOfBirth.Name = "txtDateOfBirth"
        Me.txtDateOfBirth.Size = New System.Drawing.Size(121, 24)
        Me.txtDateOfBirth.TabIndex = 36
        Me.txtDateOfBirth.Text = "__/__/____"
        Me.txtDateOfBirth.Z_Val_FieldReference = Nothing
        Me.txtDateOfBirth.Z_Val_MaskEdit = "##/##/####"
        Me.txtDateOfBirth.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtDateOfBirth.Z_Val_Required = False
        Me.txtDateOfBirth.Z_Val_ShowErrorIcon = False
        Me.txtDateOfBirth.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.MaskedValidation
        Me.txtDateOfBirth.Z_Val_ValidText = Nothing
        Me.txtDateOfBirth.ZColumnName = "date_of_birth"
        Me.txtDateOfBirth.ZControlId = 0
        Me.txtDateOfBirth.ZDataType = "Date"
        Me.txtDateOfBirth.ZIsKey = False
        Me.txtDateOfBirth.ZNotesMiscKey = False
        Me.txtDateOfBirth.ZScreenPartId = 0
        Me.txtDateOfBirth.ZTableName = Nothing
        '
        'SwLabel12
        '
        Me.SwLabel12.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel12.Location = New System.Drawing.Point(16, 34)
        Me.SwLabel12.Name = "SwLabel12"
        Me.SwLabel12.Size = New System.Drawing.Size(140, 30)
        Me.SwLabel12.TabIndex = 0
        Me.SwLabel12.Text = "Sex:"
        Me.SwLabel12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel12.ZControlId = 0
        '
        'rbFemale
        '
        Me.rbFemale.BackColor = System.Drawing.Color.Transparent
        Me.rbFemale.Location = New System.Drawing.Point(168, 34)
        Me.rbFemale.Name = "rbFemale"
        Me.rbFemale.Size = New System.Drawing.Size(88, 32)
        Me.rbFemale.TabIndex = 1
        Me.rbFemale.Text = "Female"
        Me.rbFemale.UseVisualStyleBackColor = False
        Me.rbFemale.ZCheckedColor = 0
        Me.rbFemale.ZColumnName = "sex"
        Me.rbFemale.ZControlId = 0
        Me.rbFemale.ZDatabaseValue = "Female"
        Me.rbFemale.ZFamily = 1
        Me.rbFemale.ZIsKey = False
        Me.rbFemale.ZSaveValue = ""
        Me.rbFemale.ZTableName = Nothing
        '
        'rbMale
        '
        Me.rbMale.BackColor = System.Drawing.Color.Transparent
        Me.rbMale.Location = New System.Drawing.Point(304, 34)
        Me.rbMale.Name = "rbMale"
        Me.rbMale.Size = New System.Drawing.Size(64, 32)
        Me.rbMale.TabIndex = 2
        Me.rbMale.Text = "Male"
        Me.rbMale.UseVisualStyleBackColor = False
        Me.rbMale.ZCheckedColor = 0
        Me.rbMale.ZColumnName = "sex"
        Me.rbMale.ZControlId = 0
        Me.rbMale.ZDatabaseValue = "Male"
        Me.rbMale.ZFamily = 0
        Me.rbMale.ZIsKey = False
        Me.rbMale.ZSaveValue = ""
        Me.rbMale.ZTableName = Nothing
        '
        'txtSsn
        '
        Me.txtSsn.EnableSpellChecking = False
        Me.txtSsn.Location = New System.Drawing.Point(476, 492)
        Me.txtSsn.MaxLength = 50
        Me.txtSsn.Name = "txtSsn"
        Me.txtSsn.Size = New System.Drawing.Size(121, 24)
        Me.txtSsn.TabIndex = 38
        Me.txtSsn.Text = "___-__-____"
        Me.txtSsn.Z_Val_FieldReference = Nothing
        Me.txtSsn.Z_Val_MaskEdit = "###-##-####"
        Me.txtSsn.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtSsn.Z_Val_Required = False
        Me.txtSsn.Z_Val_ShowErrorIcon = False
        Me.txtSsn.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.MaskedValidation
        Me.txtSsn.Z_Val_ValidText = Nothing
        Me.txtSsn.ZColumnName = "ssn"
        Me.txtSsn.ZControlId = 0
        Me.txtSsn.ZDataType = Nothing
        Me.txtSsn.ZIsKey = False
        Me.txtSsn.ZNotesMiscKey = False
        Me.txtSsn.ZScreenPartId = 0
        Me.txtSsn.ZTableName = Nothing
        '
        'lblSSN
        '
        Me.lblSSN.BackColor = System.Drawing.Color.Transparent
        Me.lblSSN.Location = New System.Drawing.Point(324, 492)
        Me.lblSSN.Name = "lblSSN"
        Me.lblSSN.Size = New System.Drawing.Size(140, 30)
        Me.lblSSN.TabIndex = 37
        Me.lblSSN.Text = "SSN:"
        Me.lblSSN.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblSSN.ZControlId = 0
        '
        'txtPatientId
        '
        Me.txtPatientId.EnableSpellChecking = False
        Me.txtPatientId.Location = New System.Drawing.Point(168, 8)
        Me.txtPatientId.Name = "txtPatientId"
        Me.txtPatientId.ReadOnly = True
        Me.txtPatientId.Size = New System.Drawing.Size(100, 24)
        Me.txtPatientId.TabIndex = 30
        Me.txtPatientId.Z_Val_FieldReference = Nothing
        Me.txtPatientId.Z_Val_MaskEdit = ""
        Me.txtPatientId.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtPatientId.Z_Val_Required = False
        Me.txtPatientId.Z_Val_ShowErrorIcon = False
        Me.txtPatientId.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtPatientId.Z_Val_ValidText = Nothing
        Me.txtPatientId.ZColumnName = "patient_id"
        Me.txtPatientId.ZControlId = 0
        Me.txtPatientId.ZDataType = "Number"
        Me.txtPatientId.ZIsKey = True
        Me.txtPatientId.ZNotesMiscKey = False
        Me.txtPatientId.ZScreenPartId = 0
        Me.txtPatientId.ZTableName = Nothing
        '
        'cmbTitle
        '
        Me.cmbTitle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTitle.Location = New System.Drawing.Point(168, 66)
        Me.cmbTitle.Name = "cmbTitle"
        Me.cmbTitle.Size = New System.Drawing.Size(121, 26)
        Me.cmbTitle.TabIndex = 4
        Me.cmbTitle.ZColumnName = "title"
        Me.cmbTitle.ZComboBoxId = 1
        Me.cmbTitle.ZControlId = 0
        Me.cmbTitle.ZDataType = "String"
        Me.cmbTitle.ZIsKey = False
        Me.cmbTitle.ZTableName = Nothing
        '
        'SwLabel16
        '
        Me.SwLabel16.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel16.Location = New System.Drawing.Point(16, 66)
        Me.SwLabel16.Name = "SwLabel16"
        Me.SwLabel16.Size = New System.Drawing.Size(100, 23)
        Me.SwLabel16.TabIndex = 3
        Me.SwLabel16.Text = "Title:"
        Me.SwLabel16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel16.ZControlId = 0
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.TabControl1.Location = New System.Drawing.Point(88, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(650, 585)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.SwCheckBox3)
        Me.TabPage1.Controls.Add(Me.SwCheckBox2)
        Me.TabPage1.Controls.Add(Me.SwLabel43)
        Me.TabPage1.Controls.Add(Me.SwTextBox13)
        Me.TabPage1.Controls.Add(Me.SwLabel41)
        Me.TabPage1.Controls.Add(Me.SwTextBox12)
        Me.TabPage1.Controls.Add(Me.SwLabel40)
        Me.TabPage1.Controls.Add(Me.SwTextBox11)
        Me.TabPage1.Controls.Add(Me.SwCheckBox1)
        Me.TabPage1.Controls.Add(Me.txtSmsGateway)
        Me.TabPage1.Controls.Add(Me.cmbSmsProvider)
        Me.TabPage1.Controls.Add(Me.SwLabel28)
        Me.TabPage1.Controls.Add(Me.txtMobilePhone1)
        Me.TabPage1.Controls.Add(Me.SwLabel19)
        Me.TabPage1.Controls.Add(Me.SwLabel13)
        Me.TabPage1.Controls.Add(Me.txtNickName)
        Me.TabPage1.Controls.Add(Me.SwTextBox3)
        Me.TabPage1.Controls.Add(Me.SwLabel27)
        Me.TabPage1.Controls.Add(Me.SwTextBox1)
        Me.TabPage1.Controls.Add(Me.SwLabel26)
        Me.TabPage1.Controls.Add(Me.SwLabel9)
        Me.TabPage1.Controls.Add(Me.txtFirstName)
        Me.TabPage1.Controls.Add(Me.SwLabel2)
        Me.TabPage1.Controls.Add(Me.SwLabel3)
        Me.TabPage1.Controls.Add(Me.SwLabel4)
        Me.TabPage1.Controls.Add(Me.SwLabel12)
        Me.TabPage1.Controls.Add(Me.lblState)
        Me.TabPage1.Controls.Add(Me.lblZip)
        Me.TabPage1.Controls.Add(Me.txtLastName)
        Me.TabPage1.Controls.Add(Me.txtDateOfBirth)
        Me.TabPage1.Controls.Add(Me.txtAddress1)
        Me.TabPage1.Controls.Add(Me.txtAddress2)
        Me.TabPage1.Controls.Add(Me.rbMale)
        Me.TabPage1.Controls.Add(Me.txtSsn)
        Me.TabPage1.Controls.Add(Me.txtCity)
        Me.TabPage1.Controls.Add(Me.cmbTitle)
        Me.TabPage1.Controls.Add(Me.txtZip)
        Me.TabPage1.Controls.Add(Me.cmbState)
        Me.TabPage1.Controls.Add(Me.SwLabel16)
        Me.TabPage1.Controls.Add(Me.txtPhone1)
        Me.TabPage1.Controls.Add(Me.txtPhone2)
        Me.TabPage1.Controls.Add(Me.SwLabel1)
        Me.TabPage1.Controls.Add(Me.SwLabel8)
        Me.TabPage1.Controls.Add(Me.SwLabel11)
        Me.TabPage1.Controls.Add(Me.SwLabel10)
        Me.TabPage1.Controls.Add(Me.txtEmailAddress)
        Me.TabPage1.Controls.Add(Me.rbFemale)
        Me.TabPage1.Controls.Add(Me.SwLabel5)
        Me.TabPage1.Controls.Add(Me.lblSSN)
        Me.TabPage1.Controls.Add(Me.txtPatientId)
        Me.TabPage1.Location = New System.Drawing.Point(4, 27)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(642, 554)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Page 1"
        '
        'SwCheckBox3
        '
        Me.SwCheckBox3.BackColor = System.Drawing.Color.Transparent
        Me.SwCheckBox3.Location = New System.Drawing.Point(449, 8)
        Me.SwCheckBox3.Name = "SwCheckBox3"
        Me.SwCheckBox3.Size = New System.Drawing.Size(190, 24)
        Me.SwCheckBox3.TabIndex = 51
        Me.SwCheckBox3.Text = "Head Of Houshold"
        Me.SwCheckBox3.UseVisualStyleBackColor = False
        Me.SwCheckBox3.ZCheckedColor = 0
        Me.SwCheckBox3.ZColumnName = "head_of_household"
        Me.SwCheckBox3.ZControlId = 0
        Me.SwCheckBox3.ZDatabaseValue = Nothing
        Me.SwCheckBox3.ZIsKey = False
        Me.SwCheckBox3.ZSaveValue = "Y"
        Me.SwCheckBox3.ZTableName = Nothing
        '
        'SwCheckBox2
        '
        Me.SwCheckBox2.BackColor = System.Drawing.Color.Transparent
        Me.SwCheckBox2.Location = New System.Drawing.Point(449, 38)
        Me.SwCheckBox2.Name = "SwCheckBox2"
        Me.SwCheckBox2.Size = New System.Drawing.Size(190, 24)
        Me.SwCheckBox2.TabIndex = 50
        Me.SwCheckBox2.Text = "Deceased"
        Me.SwCheckBox2.UseVisualStyleBackColor = False
        Me.SwCheckBox2.ZCheckedColor = 0
        Me.SwCheckBox2.ZColumnName = "deceased"
        Me.SwCheckBox2.ZControlId = 0
        Me.SwCheckBox2.ZDatabaseValue = Nothing
        Me.SwCheckBox2.ZIsKey = False
        Me.SwCheckBox2.ZSaveValue = "Y"
        Me.SwCheckBox2.ZTableName = Nothing
        '
        'SwLabel43
        '
        Me.SwLabel43.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel43.Location = New System.Drawing.Point(16, 521)
        Me.SwLabel43.Name = "SwLabel43"
        Me.SwLabel43.Size = New System.Drawing.Size(140, 30)
        Me.SwLabel43.TabIndex = 48
        Me.SwLabel43.Text = "Direct E Mail:"
        Me.SwLabel43.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel43.ZControlId = 0
        '
        'SwTextBox13
        '
        Me.SwTextBox13.EnableSpellChecking = False
        Me.SwTextBox13.Location = New System.Drawing.Point(168, 524)
        Me.SwTextBox13.MaxLength = 100
        Me.SwTextBox13.Name = "SwTextBox13"
        Me.SwTextBox13.Size = New System.Drawing.Size(456, 24)
        Me.SwTextBox13.TabIndex = 49
        Me.SwTextBox13.Z_Val_FieldReference = Nothing
        Me.SwTextBox13.Z_Val_MaskEdit = ""
        Me.SwTextBox13.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.SwTextBox13.Z_Val_Required = False
        Me.SwTextBox13.Z_Val_ShowErrorIcon = False
        Me.SwTextBox13.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.SwTextBox13.Z_Val_ValidText = Nothing
        Me.SwTextBox13.ZColumnName = "direct_email"
        Me.SwTextBox13.ZControlId = 0
        Me.SwTextBox13.ZDataType = Nothing
        Me.SwTextBox13.ZIsKey = False
        Me.SwTextBox13.ZNotesMiscKey = False
        Me.SwTextBox13.ZScreenPartId = 0
        Me.SwTextBox13.ZTableName = Nothing
        '
        'SwLabel41
        '
        Me.SwLabel41.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel41.Location = New System.Drawing.Point(332, 153)
        Me.SwLabel41.Name = "SwLabel41"
        Me.SwLabel41.Size = New System.Drawing.Size(59, 30)
        Me.SwLabel41.TabIndex = 42
        Me.SwLabel41.Text = "Suffix:"
        Me.SwLabel41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel41.ZControlId = 0
        '
        'SwTextBox12
        '
        Me.SwTextBox12.EnableSpellChecking = False
        Me.SwTextBox12.Location = New System.Drawing.Point(397, 156)
        Me.SwTextBox12.MaxLength = 10
        Me.SwTextBox12.Name = "SwTextBox12"
        Me.SwTextBox12.Size = New System.Drawing.Size(51, 24)
        Me.SwTextBox12.TabIndex = 43
        Me.SwTextBox12.Z_Val_FieldReference = Nothing
        Me.SwTextBox12.Z_Val_MaskEdit = ""
        Me.SwTextBox12.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.SwTextBox12.Z_Val_Required = False
        Me.SwTextBox12.Z_Val_ShowErrorIcon = False
        Me.SwTextBox12.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.SwTextBox12.Z_Val_ValidText = Nothing
        Me.SwTextBox12.ZColumnName = "suffix"
        Me.SwTextBox12.ZControlId = 2
        Me.SwTextBox12.ZDataType = Nothing
        Me.SwTextBox12.ZIsKey = False
        Me.SwTextBox12.ZNotesMiscKey = False
        Me.SwTextBox12.ZScreenPartId = 0
        Me.SwTextBox12.ZTableName = Nothing
        '
        'SwLabel40
        '
        Me.SwLabel40.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel40.Location = New System.Drawing.Point(16, 153)
        Me.SwLabel40.Name = "SwLabel40"
        Me.SwLabel40.Size = New System.Drawing.Size(140, 30)
        Me.SwLabel40.TabIndex = 40
        Me.SwLabel40.Text = "Middle Initial/Name:"
        Me.SwLabel40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel40.ZControlId = 0
        '
        'SwTextBox11
        '
        Me.SwTextBox11.EnableSpellChecking = False
        Me.SwTextBox11.Location = New System.Drawing.Point(168, 156)
        Me.SwTextBox11.MaxLength = 30
        Me.SwTextBox11.Name = "SwTextBox11"
        Me.SwTextBox11.Size = New System.Drawing.Size(158, 24)
        Me.SwTextBox11.TabIndex = 41
        Me.SwTextBox11.Z_Val_FieldReference = Nothing
        Me.SwTextBox11.Z_Val_MaskEdit = ""
        Me.SwTextBox11.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.SwTextBox11.Z_Val_Required = False
        Me.SwTextBox11.Z_Val_ShowErrorIcon = False
        Me.SwTextBox11.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.SwTextBox11.Z_Val_ValidText = Nothing
        Me.SwTextBox11.ZColumnName = "middle_initial"
        Me.SwTextBox11.ZControlId = 2
        Me.SwTextBox11.ZDataType = Nothing
        Me.SwTextBox11.ZIsKey = False
        Me.SwTextBox11.ZNotesMiscKey = False
        Me.SwTextBox11.ZScreenPartId = 0
        Me.SwTextBox11.ZTableName = Nothing
        '
        'SwCheckBox1
        '
        Me.SwCheckBox1.BackColor = System.Drawing.Color.Transparent
        Me.SwCheckBox1.Location = New System.Drawing.Point(274, 9)
        Me.SwCheckBox1.Name = "SwCheckBox1"
        Me.SwCheckBox1.Size = New System.Drawing.Size(190, 24)
        Me.SwCheckBox1.TabIndex = 39
        Me.SwCheckBox1.Text = "Protect Information"
        Me.SwCheckBox1.UseVisualStyleBackColor = False
        Me.SwCheckBox1.ZCheckedColor = 0
        Me.SwCheckBox1.ZColumnName = "protect_info"
        Me.SwCheckBox1.ZControlId = 0
        Me.SwCheckBox1.ZDatabaseValue = Nothing
        Me.SwCheckBox1.ZIsKey = False
        Me.SwCheckBox1.ZSaveValue = "Y"
        Me.SwCheckBox1.ZTableName = Nothing
        '
        'txtSmsGateway
        '
        Me.txtSmsGateway.Enabled = False
        Me.txtSmsGateway.EnableSpellChecking = False
        Me.txtSmsGateway.Location = New System.Drawing.Point(428, 432)
        Me.txtSmsGateway.MaxLength = 50
        Me.txtSmsGateway.Name = "txtSmsGateway"
        Me.txtSmsGateway.Size = New System.Drawing.Size(196, 24)
        Me.txtSmsGateway.TabIndex = 32
        Me.txtSmsGateway.Z_Val_FieldReference = Nothing
        Me.txtSmsGateway.Z_Val_MaskEdit = ""
        Me.txtSmsGateway.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtSmsGateway.Z_Val_Required = False
        Me.txtSmsGateway.Z_Val_ShowErrorIcon = False
        Me.txtSmsGateway.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtSmsGateway.Z_Val_ValidText = Nothing
        Me.txtSmsGateway.ZColumnName = "sms_gateway"
        Me.txtSmsGateway.ZControlId = 0
        Me.txtSmsGateway.ZDataType = Nothing
        Me.txtSmsGateway.ZIsKey = False
        Me.txtSmsGateway.ZNotesMiscKey = False
        Me.txtSmsGateway.ZScreenPartId = 0
        Me.txtSmsGateway.ZTableName = Nothing
        '
        'cmbSmsProvider
        '
        Me.cmbSmsProvider.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSmsProvider.Location = New System.Drawing.Point(301, 432)
        Me.cmbSmsProvider.Name = "cmbSmsProvider"
        Me.cmbSmsProvider.Size = New System.Drawing.Size(121, 26)
        Me.cmbSmsProvider.TabIndex = 31
        Me.cmbSmsProvider.ZColumnName = "sms_provider_id"
        Me.cmbSmsProvider.ZComboBoxId = 46
        Me.cmbSmsProvider.ZControlId = 0
        Me.cmbSmsProvider.ZDataType = "Number"
        Me.cmbSmsProvider.ZIsKey = False
        Me.cmbSmsProvider.ZTableName = Nothing
        '
        'SwLabel28
        '
        Me.SwLabel28.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel28.Location = New System.Drawing.Point(16, 430)
        Me.SwLabel28.Name = "SwLabel28"
        Me.SwLabel28.Size = New System.Drawing.Size(140, 30)
        Me.SwLabel28.TabIndex = 29
        Me.SwLabel28.Text = "Mobile 1:"
        Me.SwLabel28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel28.ZControlId = 0
        '
        'txtMobilePhone1
        '
        Me.txtMobilePhone1.EnableSpellChecking = False
        Me.txtMobilePhone1.Location = New System.Drawing.Point(170, 433)
        Me.txtMobilePhone1.MaxLength = 50
        Me.txtMobilePhone1.Name = "txtMobilePhone1"
        Me.txtMobilePhone1.Size = New System.Drawing.Size(119, 24)
        Me.txtMobilePhone1.TabIndex = 30
        Me.txtMobilePhone1.Text = "(___) ___-____"
        Me.txtMobilePhone1.Z_Val_FieldReference = Nothing
        Me.txtMobilePhone1.Z_Val_MaskEdit = "(###) ###-####"
        Me.txtMobilePhone1.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtMobilePhone1.Z_Val_Required = False
        Me.txtMobilePhone1.Z_Val_ShowErrorIcon = False
        Me.txtMobilePhone1.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.MaskedValidation
        Me.txtMobilePhone1.Z_Val_ValidText = Nothing
        Me.txtMobilePhone1.ZColumnName = "mobile_phone_1"
        Me.txtMobilePhone1.ZControlId = 0
        Me.txtMobilePhone1.ZDataType = Nothing
        Me.txtMobilePhone1.ZIsKey = False
        Me.txtMobilePhone1.ZNotesMiscKey = False
        Me.txtMobilePhone1.ZScreenPartId = 0
        Me.txtMobilePhone1.ZTableName = Nothing
        '
        'SwLabel19
        '
        Me.SwLabel19.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel19.Location = New System.Drawing.Point(16, 8)
        Me.SwLabel19.Name = "SwLabel19"
        Me.SwLabel19.Size = New System.Drawing.Size(100, 23)
        Me.SwLabel19.TabIndex = 35
        Me.SwLabel19.Text = "Patient Id:"
        Me.SwLabel19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel19.ZControlId = 0
        '
        'SwLabel13
        '
        Me.SwLabel13.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel13.Location = New System.Drawing.Point(16, 183)
        Me.SwLabel13.Name = "SwLabel13"
        Me.SwLabel13.Size = New System.Drawing.Size(140, 30)
        Me.SwLabel13.TabIndex = 9
        Me.SwLabel13.Text = "Nick Name:"
        Me.SwLabel13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel13.ZControlId = 0
        '
        'txtNickName
        '
        Me.txtNickName.EnableSpellChecking = False
        Me.txtNickName.Location = New System.Drawing.Point(168, 186)
        Me.txtNickName.MaxLength = 30
        Me.txtNickName.Name = "txtNickName"
        Me.txtNickName.Size = New System.Drawing.Size(280, 24)
        Me.txtNickName.TabIndex = 10
        Me.txtNickName.Z_Val_FieldReference = Nothing
        Me.txtNickName.Z_Val_MaskEdit = ""
        Me.txtNickName.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtNickName.Z_Val_Required = False
        Me.txtNickName.Z_Val_ShowErrorIcon = False
        Me.txtNickName.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtNickName.Z_Val_ValidText = Nothing
        Me.txtNickName.ZColumnName = "nick_name"
        Me.txtNickName.ZControlId = 2
        Me.txtNickName.ZDataType = Nothing
        Me.txtNickName.ZIsKey = False
        Me.txtNickName.ZNotesMiscKey = False
        Me.txtNickName.ZScreenPartId = 0
        Me.txtNickName.ZTableName = Nothing
        '
        'SwTextBox3
        '
        Me.SwTextBox3.EnableSpellChecking = False
        Me.SwTextBox3.Location = New System.Drawing.Point(346, 402)
        Me.SwTextBox3.MaxLength = 10
        Me.SwTextBox3.Name = "SwTextBox3"
        Me.SwTextBox3.Size = New System.Drawing.Size(56, 24)
        Me.SwTextBox3.TabIndex = 28
        Me.SwTextBox3.Z_Val_FieldReference = Nothing
        Me.SwTextBox3.Z_Val_MaskEdit = ""
        Me.SwTextBox3.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.SwTextBox3.Z_Val_Required = False
        Me.SwTextBox3.Z_Val_ShowErrorIcon = False
        Me.SwTextBox3.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.SwTextBox3.Z_Val_ValidText = Nothing
        Me.SwTextBox3.ZColumnName = "ext_2"
        Me.SwTextBox3.ZControlId = 0
        Me.SwTextBox3.ZDataType = Nothing
        Me.SwTextBox3.ZIsKey = False
        Me.SwTextBox3.ZNotesMiscKey = False
        Me.SwTextBox3.ZScreenPartId = 0
        Me.SwTextBox3.ZTableName = Nothing
        '
        'SwLabel27
        '
        Me.SwLabel27.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel27.Location = New System.Drawing.Point(298, 403)
        Me.SwLabel27.Name = "SwLabel27"
        Me.SwLabel27.Size = New System.Drawing.Size(40, 23)
        Me.SwLabel27.TabIndex = 27
        Me.SwLabel27.Text = "Ext.:"
        Me.SwLabel27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel27.ZControlId = 0
        '
        'SwTextBox1
        '
        Me.SwTextBox1.EnableSpellChecking = False
        Me.SwTextBox1.Location = New System.Drawing.Point(346, 371)
        Me.SwTextBox1.MaxLength = 10
        Me.SwTextBox1.Name = "SwTextBox1"
        Me.SwTextBox1.Size = New System.Drawing.Size(56, 24)
        Me.SwTextBox1.TabIndex = 23
        Me.SwTextBox1.Z_Val_FieldReference = Nothing
        Me.SwTextBox1.Z_Val_MaskEdit = ""
        Me.SwTextBox1.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.SwTextBox1.Z_Val_Required = False
        Me.SwTextBox1.Z_Val_ShowErrorIcon = False
        Me.SwTextBox1.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.SwTextBox1.Z_Val_ValidText = Nothing
        Me.SwTextBox1.ZColumnName = "ext_1"
        Me.SwTextBox1.ZControlId = 0
        Me.SwTextBox1.ZDataType = Nothing
        Me.SwTextBox1.ZIsKey = False
        Me.SwTextBox1.ZNotesMiscKey = False
        Me.SwTextBox1.ZScreenPartId = 0
        Me.SwTextBox1.ZTableName = Nothing
        '
        'SwLabel26
        '
        Me.SwLabel26.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel26.Location = New System.Drawing.Point(298, 372)
        Me.SwLabel26.Name = "SwLabel26"
        Me.SwLabel26.Size = New System.Drawing.Size(40, 23)
        Me.SwLabel26.TabIndex = 24
        Me.SwLabel26.Text = "Ext.:"
        Me.SwLabel26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel26.ZControlId = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.dtpStartDt)
        Me.TabPage2.Controls.Add(Me.SwLabel46)
        Me.TabPage2.Controls.Add(Me.cmbSource)
        Me.TabPage2.Controls.Add(Me.SwLabel45)
        Me.TabPage2.Controls.Add(Me.SwLabel42)
        Me.TabPage2.Controls.Add(Me.txtRepEmail)
        Me.TabPage2.Controls.Add(Me.SwTextBox9)
        Me.TabPage2.Controls.Add(Me.SwLabel39)
        Me.TabPage2.Controls.Add(Me.SwTextBox8)
        Me.TabPage2.Controls.Add(Me.SwLabel38)
        Me.TabPage2.Controls.Add(Me.lvRace)
        Me.TabPage2.Controls.Add(Me.cmbPreferedContact)
        Me.TabPage2.Controls.Add(Me.SwLabel21)
        Me.TabPage2.Controls.Add(Me.cmbLanguage)
        Me.TabPage2.Controls.Add(Me.SwLabel18)
        Me.TabPage2.Controls.Add(Me.cmbEthnicity)
        Me.TabPage2.Controls.Add(Me.lblEthnicity)
        Me.TabPage2.Controls.Add(Me.SwLabel20)
        Me.TabPage2.Controls.Add(Me.SwLabel17)
        Me.TabPage2.Controls.Add(Me.SwTextBox6)
        Me.TabPage2.Controls.Add(Me.SwLabel7)
        Me.TabPage2.Controls.Add(Me.txtScannedId)
        Me.TabPage2.Controls.Add(Me.SwLabel6)
        Me.TabPage2.Controls.Add(Me.SwCheckBox9)
        Me.TabPage2.Controls.Add(Me.cmbStatus)
        Me.TabPage2.Controls.Add(Me.SwLabel29)
        Me.TabPage2.Controls.Add(Me.SwTextBox4)
        Me.TabPage2.Controls.Add(Me.SwLabel25)
        Me.TabPage2.Controls.Add(Me.lblEclipsePatientId)
        Me.TabPage2.Controls.Add(Me.txtEclipsePatientId)
        Me.TabPage2.Controls.Add(Me.cmbMaritalStatus)
        Me.TabPage2.Controls.Add(Me.cmbRace)
        Me.TabPage2.Controls.Add(Me.lblRace)
        Me.TabPage2.Controls.Add(Me.lblMaritalStatus)
        Me.TabPage2.Controls.Add(Me.SwLabel15)
        Me.TabPage2.Controls.Add(Me.SwTextBox2)
        Me.TabPage2.Controls.Add(Me.txtContactPref)
        Me.TabPage2.Location = New System.Drawing.Point(4, 27)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(642, 554)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Page 2"
        '
        'dtpStartDt
        '
        Me.dtpStartDt.Checked = False
        Me.dtpStartDt.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpStartDt.Location = New System.Drawing.Point(356, 518)
        Me.dtpStartDt.MaxDate = New Date(2120, 1, 1, 0, 0, 0, 0)
        Me.dtpStartDt.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpStartDt.Name = "dtpStartDt"
        Me.dtpStartDt.ShowCheckBox = True
        Me.dtpStartDt.Size = New System.Drawing.Size(152, 24)
        Me.dtpStartDt.TabIndex = 52
        Me.dtpStartDt.ZColumnName = "official_start_dt"
        Me.dtpStartDt.ZControlId = 0
        Me.dtpStartDt.ZIsKey = False
        Me.dtpStartDt.ZTableName = Nothing
        '
        'SwLabel46
        '
        Me.SwLabel46.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel46.Location = New System.Drawing.Point(356, 492)
        Me.SwLabel46.Name = "SwLabel46"
        Me.SwLabel46.Size = New System.Drawing.Size(152, 23)
        Me.SwLabel46.TabIndex = 51
        Me.SwLabel46.Text = "Official Start Date:"
        Me.SwLabel46.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel46.ZControlId = 0
        '
        'cmbSource
        '
        Me.cmbSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSource.Location = New System.Drawing.Point(178, 330)
        Me.cmbSource.MaxLength = 15
        Me.cmbSource.Name = "cmbSource"
        Me.cmbSource.Size = New System.Drawing.Size(192, 26)
        Me.cmbSource.TabIndex = 49
        Me.cmbSource.ZColumnName = "source_id"
        Me.cmbSource.ZComboBoxId = 84
        Me.cmbSource.ZControlId = 0
        Me.cmbSource.ZDataType = "Number"
        Me.cmbSource.ZIsKey = False
        Me.cmbSource.ZTableName = Nothing
        '
        'SwLabel45
        '
        Me.SwLabel45.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel45.Location = New System.Drawing.Point(16, 330)
        Me.SwLabel45.Name = "SwLabel45"
        Me.SwLabel45.Size = New System.Drawing.Size(136, 23)
        Me.SwLabel45.TabIndex = 48
        Me.SwLabel45.Text = "Referral Source"
        Me.SwLabel45.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel45.ZControlId = 0
        '
        'SwLabel42
        '
        Me.SwLabel42.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel42.Location = New System.Drawing.Point(16, 424)
        Me.SwLabel42.Name = "SwLabel42"
        Me.SwLabel42.Size = New System.Drawing.Size(140, 30)
        Me.SwLabel42.TabIndex = 46
        Me.SwLabel42.Text = "Rep E Mail:"
        Me.SwLabel42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel42.ZControlId = 0
        '
        'txtRepEmail
        '
        Me.txtRepEmail.EnableSpellChecking = False
        Me.txtRepEmail.Location = New System.Drawing.Point(178, 427)
        Me.txtRepEmail.MaxLength = 50
        Me.txtRepEmail.Name = "txtRepEmail"
        Me.txtRepEmail.Size = New System.Drawing.Size(304, 24)
        Me.txtRepEmail.TabIndex = 47
        Me.txtRepEmail.Z_Val_FieldReference = Nothing
        Me.txtRepEmail.Z_Val_MaskEdit = ""
        Me.txtRepEmail.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtRepEmail.Z_Val_Required = False
        Me.txtRepEmail.Z_Val_ShowErrorIcon = False
        Me.txtRepEmail.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtRepEmail.Z_Val_ValidText = Nothing
        Me.txtRepEmail.ZColumnName = "rep_email_address"
        Me.txtRepEmail.ZControlId = 0
        Me.txtRepEmail.ZDataType = Nothing
        Me.txtRepEmail.ZIsKey = False
        Me.txtRepEmail.ZNotesMiscKey = False
        Me.txtRepEmail.ZScreenPartId = 0
        Me.txtRepEmail.ZTableName = Nothing
        '
        'SwTextBox9
        '
        Me.SwTextBox9.EnableSpellChecking = False
        Me.SwTextBox9.Location = New System.Drawing.Point(178, 140)
        Me.SwTextBox9.MaxLength = 30
        Me.SwTextBox9.Name = "SwTextBox9"
        Me.SwTextBox9.Size = New System.Drawing.Size(304, 24)
        Me.SwTextBox9.TabIndex = 30
        Me.SwTextBox9.Z_Val_FieldReference = Nothing
        Me.SwTextBox9.Z_Val_MaskEdit = ""
        Me.SwTextBox9.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.SwTextBox9.Z_Val_Required = False
        Me.SwTextBox9.Z_Val_ShowErrorIcon = False
        Me.SwTextBox9.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.SwTextBox9.Z_Val_ValidText = Nothing
        Me.SwTextBox9.ZColumnName = "mother_given_name"
        Me.SwTextBox9.ZControlId = 1
        Me.SwTextBox9.ZDataType = Nothing
        Me.SwTextBox9.ZIsKey = False
        Me.SwTextBox9.ZNotesMiscKey = False
        Me.SwTextBox9.ZScreenPartId = 0
        Me.SwTextBox9.ZTableName = Nothing
        '
        'SwLabel39
        '
        Me.SwLabel39.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel39.Location = New System.Drawing.Point(16, 140)
        Me.SwLabel39.Name = "SwLabel39"
        Me.SwLabel39.Size = New System.Drawing.Size(209, 24)
        Me.SwLabel39.TabIndex = 29
        Me.SwLabel39.Text = "Mother's Given Name:"
        Me.SwLabel39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel39.ZControlId = 0
        '
        'SwTextBox8
        '
        Me.SwTextBox8.EnableSpellChecking = False
        Me.SwTextBox8.Location = New System.Drawing.Point(178, 110)
        Me.SwTextBox8.MaxLength = 30
        Me.SwTextBox8.Name = "SwTextBox8"
        Me.SwTextBox8.Size = New System.Drawing.Size(304, 24)
        Me.SwTextBox8.TabIndex = 28
        Me.SwTextBox8.Z_Val_FieldReference = Nothing
        Me.SwTextBox8.Z_Val_MaskEdit = ""
        Me.SwTextBox8.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.SwTextBox8.Z_Val_Required = False
        Me.SwTextBox8.Z_Val_ShowErrorIcon = False
        Me.SwTextBox8.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.SwTextBox8.Z_Val_ValidText = Nothing
        Me.SwTextBox8.ZColumnName = "mother_maiden_name"
        Me.SwTextBox8.ZControlId = 1
        Me.SwTextBox8.ZDataType = Nothing
        Me.SwTextBox8.ZIsKey = False
        Me.SwTextBox8.ZNotesMiscKey = False
        Me.SwTextBox8.ZScreenPartId = 0
        Me.SwTextBox8.ZTableName = Nothing
        '
        'SwLabel38
        '
        Me.SwLabel38.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel38.Location = New System.Drawing.Point(16, 110)
        Me.SwLabel38.Name = "SwLabel38"
        Me.SwLabel38.Size = New System.Drawing.Size(209, 24)
        Me.SwLabel38.TabIndex = 27
        Me.SwLabel38.Text = "Mother's Maiden Name: :"
        Me.SwLabel38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel38.ZControlId = 0
        '
        'lvRace
        '
        Me.lvRace.CheckBoxes = True
        Me.lvRace.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvRace.FullRowSelect = True
        Me.lvRace.GridLines = True
        Me.lvRace.HideSelection = False
        Me.lvRace.Location = New System.Drawing.Point(378, 169)
        Me.lvRace.MultiSelect = False
        Me.lvRace.Name = "lvRace"
        Me.lvRace.Size = New System.Drawing.Size(256, 184)
        Me.lvRace.TabIndex = 26
        Me.lvRace.UseCompatibleStateImageBehavior = False
        Me.lvRace.View = System.Windows.Forms.View.Details
        Me.lvRace.ZAllowDelete = True
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = ""
        Me.ColumnHeader1.Width = 24
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Additional Races"
        Me.ColumnHeader2.Width = 220
        '
        'cmbPreferedContact
        '
        Me.cmbPreferedContact.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPreferedContact.Location = New System.Drawing.Point(178, 297)
        Me.cmbPreferedContact.MaxLength = 15
        Me.cmbPreferedContact.Name = "cmbPreferedContact"
        Me.cmbPreferedContact.Size = New System.Drawing.Size(192, 26)
        Me.cmbPreferedContact.TabIndex = 16
        Me.cmbPreferedContact.ZColumnName = ""
        Me.cmbPreferedContact.ZComboBoxId = -49
        Me.cmbPreferedContact.ZControlId = 0
        Me.cmbPreferedContact.ZDataType = Nothing
        Me.cmbPreferedContact.ZIsKey = False
        Me.cmbPreferedContact.ZTableName = Nothing
        '
        'SwLabel21
        '
        Me.SwLabel21.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel21.Location = New System.Drawing.Point(16, 297)
        Me.SwLabel21.Name = "SwLabel21"
        Me.SwLabel21.Size = New System.Drawing.Size(136, 23)
        Me.SwLabel21.TabIndex = 15
        Me.SwLabel21.Text = "Preferred Contact:"
        Me.SwLabel21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel21.ZControlId = 0
        '
        'cmbLanguage
        '
        Me.cmbLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLanguage.Location = New System.Drawing.Point(178, 265)
        Me.cmbLanguage.Name = "cmbLanguage"
        Me.cmbLanguage.Size = New System.Drawing.Size(192, 26)
        Me.cmbLanguage.TabIndex = 14
        Me.cmbLanguage.ZColumnName = "language_id"
        Me.cmbLanguage.ZComboBoxId = 36
        Me.cmbLanguage.ZControlId = 0
        Me.cmbLanguage.ZDataType = "Number"
        Me.cmbLanguage.ZIsKey = False
        Me.cmbLanguage.ZTableName = Nothing
        '
        'SwLabel18
        '
        Me.SwLabel18.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel18.Location = New System.Drawing.Point(16, 265)
        Me.SwLabel18.Name = "SwLabel18"
        Me.SwLabel18.Size = New System.Drawing.Size(152, 23)
        Me.SwLabel18.TabIndex = 13
        Me.SwLabel18.Text = "Preferred Language:"
        Me.SwLabel18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel18.ZControlId = 0
        '
        'cmbEthnicity
        '
        Me.cmbEthnicity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEthnicity.Location = New System.Drawing.Point(178, 233)
        Me.cmbEthnicity.Name = "cmbEthnicity"
        Me.cmbEthnicity.Size = New System.Drawing.Size(192, 26)
        Me.cmbEthnicity.TabIndex = 12
        Me.cmbEthnicity.ZColumnName = "ethnicity_id"
        Me.cmbEthnicity.ZComboBoxId = 35
        Me.cmbEthnicity.ZControlId = 0
        Me.cmbEthnicity.ZDataType = "Number"
        Me.cmbEthnicity.ZIsKey = False
        Me.cmbEthnicity.ZTableName = Nothing
        '
        'lblEthnicity
        '
        Me.lblEthnicity.BackColor = System.Drawing.Color.Transparent
        Me.lblEthnicity.Location = New System.Drawing.Point(16, 233)
        Me.lblEthnicity.Name = "lblEthnicity"
        Me.lblEthnicity.Size = New System.Drawing.Size(100, 23)
        Me.lblEthnicity.TabIndex = 11
        Me.lblEthnicity.Text = "Ethnicity:"
        Me.lblEthnicity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblEthnicity.ZControlId = 0
        '
        'SwLabel20
        '
        Me.SwLabel20.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel20.Location = New System.Drawing.Point(386, 48)
        Me.SwLabel20.Name = "SwLabel20"
        Me.SwLabel20.Size = New System.Drawing.Size(248, 24)
        Me.SwLabel20.TabIndex = 4
        Me.SwLabel20.Text = "(Number visible in external system)"
        Me.SwLabel20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel20.ZControlId = 0
        '
        'SwLabel17
        '
        Me.SwLabel17.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel17.Location = New System.Drawing.Point(16, 48)
        Me.SwLabel17.Name = "SwLabel17"
        Me.SwLabel17.Size = New System.Drawing.Size(144, 24)
        Me.SwLabel17.TabIndex = 2
        Me.SwLabel17.Text = "External Patient No:"
        Me.SwLabel17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel17.ZControlId = 0
        '
        'SwTextBox6
        '
        Me.SwTextBox6.EnableSpellChecking = False
        Me.SwTextBox6.Location = New System.Drawing.Point(178, 48)
        Me.SwTextBox6.MaxLength = 20
        Me.SwTextBox6.Name = "SwTextBox6"
        Me.SwTextBox6.Size = New System.Drawing.Size(192, 24)
        Me.SwTextBox6.TabIndex = 3
        Me.SwTextBox6.Z_Val_FieldReference = Nothing
        Me.SwTextBox6.Z_Val_MaskEdit = ""
        Me.SwTextBox6.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.SwTextBox6.Z_Val_Required = False
        Me.SwTextBox6.Z_Val_ShowErrorIcon = False
        Me.SwTextBox6.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.SwTextBox6.Z_Val_ValidText = Nothing
        Me.SwTextBox6.ZColumnName = "external_patient_no"
        Me.SwTextBox6.ZControlId = 0
        Me.SwTextBox6.ZDataType = ""
        Me.SwTextBox6.ZIsKey = False
        Me.SwTextBox6.ZNotesMiscKey = False
        Me.SwTextBox6.ZScreenPartId = 0
        Me.SwTextBox6.ZTableName = Nothing
        '
        'SwLabel7
        '
        Me.SwLabel7.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel7.Location = New System.Drawing.Point(16, 394)
        Me.SwLabel7.Name = "SwLabel7"
        Me.SwLabel7.Size = New System.Drawing.Size(144, 24)
        Me.SwLabel7.TabIndex = 19
        Me.SwLabel7.Text = "Scanned Id:"
        Me.SwLabel7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel7.ZControlId = 0
        '
        'txtScannedId
        '
        Me.txtScannedId.EnableSpellChecking = False
        Me.txtScannedId.Location = New System.Drawing.Point(178, 394)
        Me.txtScannedId.MaxLength = 30
        Me.txtScannedId.Name = "txtScannedId"
        Me.txtScannedId.Size = New System.Drawing.Size(304, 24)
        Me.txtScannedId.TabIndex = 20
        Me.txtScannedId.Z_Val_FieldReference = Nothing
        Me.txtScannedId.Z_Val_MaskEdit = ""
        Me.txtScannedId.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtScannedId.Z_Val_Required = False
        Me.txtScannedId.Z_Val_ShowErrorIcon = False
        Me.txtScannedId.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtScannedId.Z_Val_ValidText = Nothing
        Me.txtScannedId.ZColumnName = "scanned_id"
        Me.txtScannedId.ZControlId = 0
        Me.txtScannedId.ZDataType = ""
        Me.txtScannedId.ZIsKey = False
        Me.txtScannedId.ZNotesMiscKey = False
        Me.txtScannedId.ZScreenPartId = 0
        Me.txtScannedId.ZTableName = Nothing
        '
        'SwLabel6
        '
        Me.SwLabel6.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel6.Location = New System.Drawing.Point(16, 453)
        Me.SwLabel6.Name = "SwLabel6"
        Me.SwLabel6.Size = New System.Drawing.Size(456, 39)
        Me.SwLabel6.TabIndex = 21
        Me.SwLabel6.Text = "Check the box below to indicate that this patient is a scenario patient that will " & _
            "be used to copy predefined scenarios"
        Me.SwLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel6.ZControlId = 0
        '
        'SwCheckBox9
        '
        Me.SwCheckBox9.BackColor = System.Drawing.Color.Transparent
        Me.SwCheckBox9.Location = New System.Drawing.Point(178, 493)
        Me.SwCheckBox9.Name = "SwCheckBox9"
        Me.SwCheckBox9.Size = New System.Drawing.Size(160, 24)
        Me.SwCheckBox9.TabIndex = 22
        Me.SwCheckBox9.Text = "Scenario Patient"
        Me.SwCheckBox9.UseVisualStyleBackColor = False
        Me.SwCheckBox9.ZCheckedColor = 0
        Me.SwCheckBox9.ZColumnName = "scenario_patient"
        Me.SwCheckBox9.ZControlId = 0
        Me.SwCheckBox9.ZDatabaseValue = Nothing
        Me.SwCheckBox9.ZIsKey = False
        Me.SwCheckBox9.ZSaveValue = "Y"
        Me.SwCheckBox9.ZTableName = Nothing
        '
        'cmbStatus
        '
        Me.cmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStatus.Location = New System.Drawing.Point(178, 517)
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.Size = New System.Drawing.Size(121, 26)
        Me.cmbStatus.TabIndex = 24
        Me.cmbStatus.ZColumnName = "status"
        Me.cmbStatus.ZComboBoxId = -11
        Me.cmbStatus.ZControlId = 0
        Me.cmbStatus.ZDataType = Nothing
        Me.cmbStatus.ZIsKey = False
        Me.cmbStatus.ZTableName = Nothing
        '
        'SwLabel29
        '
        Me.SwLabel29.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel29.Location = New System.Drawing.Point(16, 517)
        Me.SwLabel29.Name = "SwLabel29"
        Me.SwLabel29.Size = New System.Drawing.Size(72, 23)
        Me.SwLabel29.TabIndex = 23
        Me.SwLabel29.Text = "Status:"
        Me.SwLabel29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel29.ZControlId = 0
        '
        'SwTextBox4
        '
        Me.SwTextBox4.EnableSpellChecking = False
        Me.SwTextBox4.Location = New System.Drawing.Point(178, 80)
        Me.SwTextBox4.MaxLength = 30
        Me.SwTextBox4.Name = "SwTextBox4"
        Me.SwTextBox4.Size = New System.Drawing.Size(304, 24)
        Me.SwTextBox4.TabIndex = 6
        Me.SwTextBox4.Z_Val_FieldReference = Nothing
        Me.SwTextBox4.Z_Val_MaskEdit = ""
        Me.SwTextBox4.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.SwTextBox4.Z_Val_Required = False
        Me.SwTextBox4.Z_Val_ShowErrorIcon = False
        Me.SwTextBox4.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.SwTextBox4.Z_Val_ValidText = Nothing
        Me.SwTextBox4.ZColumnName = "license_no"
        Me.SwTextBox4.ZControlId = 0
        Me.SwTextBox4.ZDataType = Nothing
        Me.SwTextBox4.ZIsKey = False
        Me.SwTextBox4.ZNotesMiscKey = False
        Me.SwTextBox4.ZScreenPartId = 0
        Me.SwTextBox4.ZTableName = Nothing
        '
        'SwLabel25
        '
        Me.SwLabel25.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel25.Location = New System.Drawing.Point(16, 80)
        Me.SwLabel25.Name = "SwLabel25"
        Me.SwLabel25.Size = New System.Drawing.Size(100, 23)
        Me.SwLabel25.TabIndex = 5
        Me.SwLabel25.Text = "License No:"
        Me.SwLabel25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel25.ZControlId = 0
        '
        'lblEclipsePatientId
        '
        Me.lblEclipsePatientId.BackColor = System.Drawing.Color.Transparent
        Me.lblEclipsePatientId.Location = New System.Drawing.Point(16, 362)
        Me.lblEclipsePatientId.Name = "lblEclipsePatientId"
        Me.lblEclipsePatientId.Size = New System.Drawing.Size(144, 24)
        Me.lblEclipsePatientId.TabIndex = 17
        Me.lblEclipsePatientId.Text = "External Patient Id:"
        Me.lblEclipsePatientId.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblEclipsePatientId.ZControlId = 0
        '
        'txtEclipsePatientId
        '
        Me.txtEclipsePatientId.EnableSpellChecking = False
        Me.txtEclipsePatientId.Location = New System.Drawing.Point(178, 362)
        Me.txtEclipsePatientId.MaxLength = 20
        Me.txtEclipsePatientId.Name = "txtEclipsePatientId"
        Me.txtEclipsePatientId.Size = New System.Drawing.Size(192, 24)
        Me.txtEclipsePatientId.TabIndex = 18
        Me.txtEclipsePatientId.Z_Val_FieldReference = Nothing
        Me.txtEclipsePatientId.Z_Val_MaskEdit = ""
        Me.txtEclipsePatientId.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtEclipsePatientId.Z_Val_Required = False
        Me.txtEclipsePatientId.Z_Val_ShowErrorIcon = False
        Me.txtEclipsePatientId.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtEclipsePatientId.Z_Val_ValidText = Nothing
        Me.txtEclipsePatientId.ZColumnName = "eclipse_patient_id"
        Me.txtEclipsePatientId.ZControlId = 0
        Me.txtEclipsePatientId.ZDataType = "Number"
        Me.txtEclipsePatientId.ZIsKey = False
        Me.txtEclipsePatientId.ZNotesMiscKey = False
        Me.txtEclipsePatientId.ZScreenPartId = 0
        Me.txtEclipsePatientId.ZTableName = Nothing
        '
        'cmbMaritalStatus
        '
        Me.cmbMaritalStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMaritalStatus.Location = New System.Drawing.Point(178, 169)
        Me.cmbMaritalStatus.Name = "cmbMaritalStatus"
        Me.cmbMaritalStatus.Size = New System.Drawing.Size(192, 26)
        Me.cmbMaritalStatus.TabIndex = 8
        Me.cmbMaritalStatus.ZColumnName = "marital_status"
        Me.cmbMaritalStatus.ZComboBoxId = -10
        Me.cmbMaritalStatus.ZControlId = 0
        Me.cmbMaritalStatus.ZDataType = Nothing
        Me.cmbMaritalStatus.ZIsKey = False
        Me.cmbMaritalStatus.ZTableName = Nothing
        '
        'cmbRace
        '
        Me.cmbRace.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRace.Location = New System.Drawing.Point(178, 201)
        Me.cmbRace.Name = "cmbRace"
        Me.cmbRace.Size = New System.Drawing.Size(192, 26)
        Me.cmbRace.TabIndex = 10
        Me.cmbRace.ZColumnName = "race"
        Me.cmbRace.ZComboBoxId = -9
        Me.cmbRace.ZControlId = 0
        Me.cmbRace.ZDataType = Nothing
        Me.cmbRace.ZIsKey = False
        Me.cmbRace.ZTableName = Nothing
        '
        'lblRace
        '
        Me.lblRace.BackColor = System.Drawing.Color.Transparent
        Me.lblRace.Location = New System.Drawing.Point(16, 201)
        Me.lblRace.Name = "lblRace"
        Me.lblRace.Size = New System.Drawing.Size(100, 23)
        Me.lblRace.TabIndex = 9
        Me.lblRace.Text = "Race:"
        Me.lblRace.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblRace.ZControlId = 0
        '
        'lblMaritalStatus
        '
        Me.lblMaritalStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblMaritalStatus.Location = New System.Drawing.Point(16, 169)
        Me.lblMaritalStatus.Name = "lblMaritalStatus"
        Me.lblMaritalStatus.Size = New System.Drawing.Size(112, 24)
        Me.lblMaritalStatus.TabIndex = 7
        Me.lblMaritalStatus.Text = "Marital Status:"
        Me.lblMaritalStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMaritalStatus.ZControlId = 0
        '
        'SwLabel15
        '
        Me.SwLabel15.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel15.Location = New System.Drawing.Point(16, 10)
        Me.SwLabel15.Name = "SwLabel15"
        Me.SwLabel15.Size = New System.Drawing.Size(144, 43)
        Me.SwLabel15.TabIndex = 0
        Me.SwLabel15.Text = "External Case / Reference Number:"
        Me.SwLabel15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel15.ZControlId = 0
        '
        'SwTextBox2
        '
        Me.SwTextBox2.EnableSpellChecking = False
        Me.SwTextBox2.Location = New System.Drawing.Point(178, 16)
        Me.SwTextBox2.MaxLength = 20
        Me.SwTextBox2.Name = "SwTextBox2"
        Me.SwTextBox2.Size = New System.Drawing.Size(192, 24)
        Me.SwTextBox2.TabIndex = 1
        Me.SwTextBox2.Z_Val_FieldReference = Nothing
        Me.SwTextBox2.Z_Val_MaskEdit = ""
        Me.SwTextBox2.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.SwTextBox2.Z_Val_Required = False
        Me.SwTextBox2.Z_Val_ShowErrorIcon = False
        Me.SwTextBox2.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.SwTextBox2.Z_Val_ValidText = Nothing
        Me.SwTextBox2.ZColumnName = "external_case"
        Me.SwTextBox2.ZControlId = 0
        Me.SwTextBox2.ZDataType = Nothing
        Me.SwTextBox2.ZIsKey = False
        Me.SwTextBox2.ZNotesMiscKey = False
        Me.SwTextBox2.ZScreenPartId = 0
        Me.SwTextBox2.ZTableName = Nothing
        '
        'txtContactPref
        '
        Me.txtContactPref.EnableSpellChecking = False
        Me.txtContactPref.Location = New System.Drawing.Point(322, 297)
        Me.txtContactPref.MaxLength = 20
        Me.txtContactPref.Name = "txtContactPref"
        Me.txtContactPref.Size = New System.Drawing.Size(48, 24)
        Me.txtContactPref.TabIndex = 25
        Me.txtContactPref.Z_Val_FieldReference = Nothing
        Me.txtContactPref.Z_Val_MaskEdit = ""
        Me.txtContactPref.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtContactPref.Z_Val_Required = False
        Me.txtContactPref.Z_Val_ShowErrorIcon = False
        Me.txtContactPref.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtContactPref.Z_Val_ValidText = Nothing
        Me.txtContactPref.ZColumnName = "contact_pref"
        Me.txtContactPref.ZControlId = 0
        Me.txtContactPref.ZDataType = ""
        Me.txtContactPref.ZIsKey = False
        Me.txtContactPref.ZNotesMiscKey = False
        Me.txtContactPref.ZScreenPartId = 0
        Me.txtContactPref.ZTableName = Nothing
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.SwCheckBox4)
        Me.TabPage3.Controls.Add(Me.txtGeneralNote)
        Me.TabPage3.Controls.Add(Me.SwLabel44)
        Me.TabPage3.Controls.Add(Me.SwPanel19)
        Me.TabPage3.Controls.Add(Me.SwLabel24)
        Me.TabPage3.Controls.Add(Me.txtCheckOutAlert)
        Me.TabPage3.Controls.Add(Me.txtCheckInAlert)
        Me.TabPage3.Controls.Add(Me.txtBookedAlert)
        Me.TabPage3.Controls.Add(Me.SwLabel23)
        Me.TabPage3.Controls.Add(Me.SwLabel22)
        Me.TabPage3.Controls.Add(Me.SwLabel14)
        Me.TabPage3.Location = New System.Drawing.Point(4, 27)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(642, 554)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Scheduler Alerts"
        '
        'SwCheckBox4
        '
        Me.SwCheckBox4.BackColor = System.Drawing.Color.Transparent
        Me.SwCheckBox4.Location = New System.Drawing.Point(18, 38)
        Me.SwCheckBox4.Name = "SwCheckBox4"
        Me.SwCheckBox4.Size = New System.Drawing.Size(386, 24)
        Me.SwCheckBox4.TabIndex = 357
        Me.SwCheckBox4.Text = "Do Not Add to Vortex List"
        Me.SwCheckBox4.UseVisualStyleBackColor = False
        Me.SwCheckBox4.ZCheckedColor = 0
        Me.SwCheckBox4.ZColumnName = "never_add_vortex"
        Me.SwCheckBox4.ZControlId = 0
        Me.SwCheckBox4.ZDatabaseValue = Nothing
        Me.SwCheckBox4.ZIsKey = False
        Me.SwCheckBox4.ZSaveValue = "Y"
        Me.SwCheckBox4.ZTableName = Nothing
        '
        'txtGeneralNote
        '
        Me.txtGeneralNote.EnableSpellChecking = False
        Me.txtGeneralNote.Location = New System.Drawing.Point(18, 454)
        Me.txtGeneralNote.MaxLength = 1000
        Me.txtGeneralNote.Multiline = True
        Me.txtGeneralNote.Name = "txtGeneralNote"
        Me.txtGeneralNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtGeneralNote.Size = New System.Drawing.Size(607, 89)
        Me.txtGeneralNote.TabIndex = 356
        Me.txtGeneralNote.Z_Val_FieldReference = Nothing
        Me.txtGeneralNote.Z_Val_MaskEdit = ""
        Me.txtGeneralNote.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtGeneralNote.Z_Val_Required = False
        Me.txtGeneralNote.Z_Val_ShowErrorIcon = False
        Me.txtGeneralNote.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtGeneralNote.Z_Val_ValidText = Nothing
        Me.txtGeneralNote.ZColumnName = "general_note"
        Me.txtGeneralNote.ZControlId = 0
        Me.txtGeneralNote.ZDataType = Nothing
        Me.txtGeneralNote.ZIsKey = False
        Me.txtGeneralNote.ZNotesMiscKey = False
        Me.txtGeneralNote.ZScreenPartId = 0
        Me.txtGeneralNote.ZTableName = Nothing
        '
        'SwLabel44
        '
        Me.SwLabel44.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel44.Location = New System.Drawing.Point(15, 427)
        Me.SwLabel44.Name = "SwLabel44"
        Me.SwLabel44.Size = New System.Drawing.Size(141, 24)
        Me.SwLabel44.TabIndex = 355
        Me.SwLabel44.Text = "General Note:"
        Me.SwLabel44.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel44.ZControlId = 0
        '
        'SwPanel19
        '
        Me.SwPanel19.BackColor = System.Drawing.Color.Transparent
        Me.SwPanel19.Controls.Add(Me.rbEmail)
        Me.SwPanel19.Controls.Add(Me.rbNone)
        Me.SwPanel19.Controls.Add(Me.rbText)
        Me.SwPanel19.Controls.Add(Me.rbEmailAndText)
        Me.SwPanel19.Location = New System.Drawing.Point(199, 9)
        Me.SwPanel19.Name = "SwPanel19"
        Me.SwPanel19.Size = New System.Drawing.Size(426, 31)
        Me.SwPanel19.TabIndex = 354
        Me.SwPanel19.ZColumnName = ""
        Me.SwPanel19.ZPanelType = 1
        '
        'rbEmail
        '
        Me.rbEmail.BackColor = System.Drawing.Color.Transparent
        Me.rbEmail.Location = New System.Drawing.Point(3, 0)
        Me.rbEmail.Name = "rbEmail"
        Me.rbEmail.Size = New System.Drawing.Size(88, 32)
        Me.rbEmail.TabIndex = 2
        Me.rbEmail.Text = "Email"
        Me.rbEmail.UseVisualStyleBackColor = False
        Me.rbEmail.ZCheckedColor = 0
        Me.rbEmail.ZColumnName = "reminder_pref"
        Me.rbEmail.ZControlId = 0
        Me.rbEmail.ZDatabaseValue = ""
        Me.rbEmail.ZFamily = 1
        Me.rbEmail.ZIsKey = False
        Me.rbEmail.ZSaveValue = ""
        Me.rbEmail.ZTableName = Nothing
        '
        'rbNone
        '
        Me.rbNone.BackColor = System.Drawing.Color.Transparent
        Me.rbNone.Location = New System.Drawing.Point(322, 0)
        Me.rbNone.Name = "rbNone"
        Me.rbNone.Size = New System.Drawing.Size(88, 32)
        Me.rbNone.TabIndex = 5
        Me.rbNone.Text = "None"
        Me.rbNone.UseVisualStyleBackColor = False
        Me.rbNone.ZCheckedColor = 0
        Me.rbNone.ZColumnName = "reminder_pref"
        Me.rbNone.ZControlId = 0
        Me.rbNone.ZDatabaseValue = ""
        Me.rbNone.ZFamily = 0
        Me.rbNone.ZIsKey = False
        Me.rbNone.ZSaveValue = ""
        Me.rbNone.ZTableName = Nothing
        '
        'rbText
        '
        Me.rbText.BackColor = System.Drawing.Color.Transparent
        Me.rbText.Location = New System.Drawing.Point(102, 0)
        Me.rbText.Name = "rbText"
        Me.rbText.Size = New System.Drawing.Size(64, 32)
        Me.rbText.TabIndex = 3
        Me.rbText.Text = "Text"
        Me.rbText.UseVisualStyleBackColor = False
        Me.rbText.ZCheckedColor = 0
        Me.rbText.ZColumnName = "reminder_pref"
        Me.rbText.ZControlId = 0
        Me.rbText.ZDatabaseValue = ""
        Me.rbText.ZFamily = 0
        Me.rbText.ZIsKey = False
        Me.rbText.ZSaveValue = ""
        Me.rbText.ZTableName = Nothing
        '
        'rbEmailAndText
        '
        Me.rbEmailAndText.BackColor = System.Drawing.Color.Transparent
        Me.rbEmailAndText.Location = New System.Drawing.Point(177, 0)
        Me.rbEmailAndText.Name = "rbEmailAndText"
        Me.rbEmailAndText.Size = New System.Drawing.Size(134, 32)
        Me.rbEmailAndText.TabIndex = 4
        Me.rbEmailAndText.Text = "Email and Text"
        Me.rbEmailAndText.UseVisualStyleBackColor = False
        Me.rbEmailAndText.ZCheckedColor = 0
        Me.rbEmailAndText.ZColumnName = "reminder_pref"
        Me.rbEmailAndText.ZControlId = 0
        Me.rbEmailAndText.ZDatabaseValue = ""
        Me.rbEmailAndText.ZFamily = 0
        Me.rbEmailAndText.ZIsKey = False
        Me.rbEmailAndText.ZSaveValue = ""
        Me.rbEmailAndText.ZTableName = Nothing
        '
        'SwLabel24
        '
        Me.SwLabel24.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel24.Location = New System.Drawing.Point(15, 14)
        Me.SwLabel24.Name = "SwLabel24"
        Me.SwLabel24.Size = New System.Drawing.Size(184, 24)
        Me.SwLabel24.TabIndex = 1
        Me.SwLabel24.Text = "Appointment Reminder:"
        Me.SwLabel24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel24.ZControlId = 0
        '
        'txtCheckOutAlert
        '
        Me.txtCheckOutAlert.EnableSpellChecking = False
        Me.txtCheckOutAlert.Location = New System.Drawing.Point(18, 326)
        Me.txtCheckOutAlert.MaxLength = 300
        Me.txtCheckOutAlert.Multiline = True
        Me.txtCheckOutAlert.Name = "txtCheckOutAlert"
        Me.txtCheckOutAlert.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCheckOutAlert.Size = New System.Drawing.Size(607, 89)
        Me.txtCheckOutAlert.TabIndex = 11
        Me.txtCheckOutAlert.Z_Val_FieldReference = Nothing
        Me.txtCheckOutAlert.Z_Val_MaskEdit = ""
        Me.txtCheckOutAlert.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtCheckOutAlert.Z_Val_Required = False
        Me.txtCheckOutAlert.Z_Val_ShowErrorIcon = False
        Me.txtCheckOutAlert.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtCheckOutAlert.Z_Val_ValidText = Nothing
        Me.txtCheckOutAlert.ZColumnName = "alert_on_checkout"
        Me.txtCheckOutAlert.ZControlId = 0
        Me.txtCheckOutAlert.ZDataType = Nothing
        Me.txtCheckOutAlert.ZIsKey = False
        Me.txtCheckOutAlert.ZNotesMiscKey = False
        Me.txtCheckOutAlert.ZScreenPartId = 0
        Me.txtCheckOutAlert.ZTableName = Nothing
        '
        'txtCheckInAlert
        '
        Me.txtCheckInAlert.EnableSpellChecking = False
        Me.txtCheckInAlert.Location = New System.Drawing.Point(18, 207)
        Me.txtCheckInAlert.MaxLength = 300
        Me.txtCheckInAlert.Multiline = True
        Me.txtCheckInAlert.Name = "txtCheckInAlert"
        Me.txtCheckInAlert.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCheckInAlert.Size = New System.Drawing.Size(607, 89)
        Me.txtCheckInAlert.TabIndex = 9
        Me.txtCheckInAlert.Z_Val_FieldReference = Nothing
        Me.txtCheckInAlert.Z_Val_MaskEdit = ""
        Me.txtCheckInAlert.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtCheckInAlert.Z_Val_Required = False
        Me.txtCheckInAlert.Z_Val_ShowErrorIcon = False
        Me.txtCheckInAlert.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtCheckInAlert.Z_Val_ValidText = Nothing
        Me.txtCheckInAlert.ZColumnName = "alert_on_checkin"
        Me.txtCheckInAlert.ZControlId = 0
        Me.txtCheckInAlert.ZDataType = Nothing
        Me.txtCheckInAlert.ZIsKey = False
        Me.txtCheckInAlert.ZNotesMiscKey = False
        Me.txtCheckInAlert.ZScreenPartId = 0
        Me.txtCheckInAlert.ZTableName = Nothing
        '
        'txtBookedAlert
        '
        Me.txtBookedAlert.EnableSpellChecking = False
        Me.txtBookedAlert.Location = New System.Drawing.Point(18, 88)
        Me.txtBookedAlert.MaxLength = 300
        Me.txtBookedAlert.Multiline = True
        Me.txtBookedAlert.Name = "txtBookedAlert"
        Me.txtBookedAlert.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBookedAlert.Size = New System.Drawing.Size(607, 89)
        Me.txtBookedAlert.TabIndex = 7
        Me.txtBookedAlert.Z_Val_FieldReference = Nothing
        Me.txtBookedAlert.Z_Val_MaskEdit = ""
        Me.txtBookedAlert.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtBookedAlert.Z_Val_Required = False
        Me.txtBookedAlert.Z_Val_ShowErrorIcon = False
        Me.txtBookedAlert.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtBookedAlert.Z_Val_ValidText = Nothing
        Me.txtBookedAlert.ZColumnName = "alert_on_appointment_booked"
        Me.txtBookedAlert.ZControlId = 0
        Me.txtBookedAlert.ZDataType = Nothing
        Me.txtBookedAlert.ZIsKey = False
        Me.txtBookedAlert.ZNotesMiscKey = False
        Me.txtBookedAlert.ZScreenPartId = 0
        Me.txtBookedAlert.ZTableName = Nothing
        '
        'SwLabel23
        '
        Me.SwLabel23.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel23.Location = New System.Drawing.Point(15, 299)
        Me.SwLabel23.Name = "SwLabel23"
        Me.SwLabel23.Size = New System.Drawing.Size(141, 24)
        Me.SwLabel23.TabIndex = 10
        Me.SwLabel23.Text = "Alert on CheckOut:"
        Me.SwLabel23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel23.ZControlId = 0
        '
        'SwLabel22
        '
        Me.SwLabel22.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel22.Location = New System.Drawing.Point(15, 180)
        Me.SwLabel22.Name = "SwLabel22"
        Me.SwLabel22.Size = New System.Drawing.Size(125, 24)
        Me.SwLabel22.TabIndex = 8
        Me.SwLabel22.Text = "Alert on CheckIn:"
        Me.SwLabel22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel22.ZControlId = 0
        '
        'SwLabel14
        '
        Me.SwLabel14.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel14.Location = New System.Drawing.Point(15, 61)
        Me.SwLabel14.Name = "SwLabel14"
        Me.SwLabel14.Size = New System.Drawing.Size(246, 24)
        Me.SwLabel14.TabIndex = 6
        Me.SwLabel14.Text = "Alert on Appointment Booked:"
        Me.SwLabel14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel14.ZControlId = 0
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.cmbKinRelationship)
        Me.TabPage4.Controls.Add(Me.SwTextBox7)
        Me.TabPage4.Controls.Add(Me.SwLabel35)
        Me.TabPage4.Controls.Add(Me.lbRelationship)
        Me.TabPage4.Controls.Add(Me.txtKinZipCode)
        Me.TabPage4.Controls.Add(Me.SwLabel37)
        Me.TabPage4.Controls.Add(Me.txtKinState)
        Me.TabPage4.Controls.Add(Me.SwLabel36)
        Me.TabPage4.Controls.Add(Me.txtKinCity)
        Me.TabPage4.Controls.Add(Me.city)
        Me.TabPage4.Controls.Add(Me.txtKinPhone)
        Me.TabPage4.Controls.Add(Me.SwLabel34)
        Me.TabPage4.Controls.Add(Me.txtKinCountry)
        Me.TabPage4.Controls.Add(Me.SwLabel33)
        Me.TabPage4.Controls.Add(Me.txtKinAddress)
        Me.TabPage4.Controls.Add(Me.SwLabel32)
        Me.TabPage4.Controls.Add(Me.txtKinLastName)
        Me.TabPage4.Controls.Add(Me.SwLabel31)
        Me.TabPage4.Controls.Add(Me.txtKinFirstName)
        Me.TabPage4.Controls.Add(Me.SwLabel30)
        Me.TabPage4.Location = New System.Drawing.Point(4, 27)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(642, 554)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Guardian/Next of Kin "
        '
        'cmbKinRelationship
        '
        Me.cmbKinRelationship.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKinRelationship.Location = New System.Drawing.Point(167, 314)
        Me.cmbKinRelationship.Name = "cmbKinRelationship"
        Me.cmbKinRelationship.Size = New System.Drawing.Size(280, 26)
        Me.cmbKinRelationship.TabIndex = 118
        Me.cmbKinRelationship.ZColumnName = "kin_relationship"
        Me.cmbKinRelationship.ZComboBoxId = 54
        Me.cmbKinRelationship.ZControlId = 0
        Me.cmbKinRelationship.ZDataType = "Number"
        Me.cmbKinRelationship.ZIsKey = False
        Me.cmbKinRelationship.ZTableName = Nothing
        '
        'SwTextBox7
        '
        Me.SwTextBox7.EnableSpellChecking = False
        Me.SwTextBox7.Location = New System.Drawing.Point(167, 249)
        Me.SwTextBox7.MaxLength = 30
        Me.SwTextBox7.Name = "SwTextBox7"
        Me.SwTextBox7.Size = New System.Drawing.Size(280, 24)
        Me.SwTextBox7.TabIndex = 27
        Me.SwTextBox7.Z_Val_FieldReference = Nothing
        Me.SwTextBox7.Z_Val_MaskEdit = ""
        Me.SwTextBox7.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.SwTextBox7.Z_Val_Required = False
        Me.SwTextBox7.Z_Val_ShowErrorIcon = False
        Me.SwTextBox7.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.SwTextBox7.Z_Val_ValidText = Nothing
        Me.SwTextBox7.ZColumnName = "kin_area_code"
        Me.SwTextBox7.ZControlId = 1
        Me.SwTextBox7.ZDataType = Nothing
        Me.SwTextBox7.ZIsKey = False
        Me.SwTextBox7.ZNotesMiscKey = False
        Me.SwTextBox7.ZScreenPartId = 0
        Me.SwTextBox7.ZTableName = Nothing
        '
        'SwLabel35
        '
        Me.SwLabel35.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel35.Location = New System.Drawing.Point(6, 244)
        Me.SwLabel35.Name = "SwLabel35"
        Me.SwLabel35.Size = New System.Drawing.Size(140, 31)
        Me.SwLabel35.TabIndex = 26
        Me.SwLabel35.Text = "Area Code:"
        Me.SwLabel35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel35.ZControlId = 0
        '
        'lbRelationship
        '
        Me.lbRelationship.BackColor = System.Drawing.Color.Transparent
        Me.lbRelationship.Location = New System.Drawing.Point(6, 309)
        Me.lbRelationship.Name = "lbRelationship"
        Me.lbRelationship.Size = New System.Drawing.Size(140, 31)
        Me.lbRelationship.TabIndex = 23
        Me.lbRelationship.Text = "Relationship:"
        Me.lbRelationship.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbRelationship.ZControlId = 0
        '
        'txtKinZipCode
        '
        Me.txtKinZipCode.EnableSpellChecking = False
        Me.txtKinZipCode.Location = New System.Drawing.Point(167, 185)
        Me.txtKinZipCode.MaxLength = 30
        Me.txtKinZipCode.Name = "txtKinZipCode"
        Me.txtKinZipCode.Size = New System.Drawing.Size(280, 24)
        Me.txtKinZipCode.TabIndex = 22
        Me.txtKinZipCode.Z_Val_FieldReference = Nothing
        Me.txtKinZipCode.Z_Val_MaskEdit = ""
        Me.txtKinZipCode.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtKinZipCode.Z_Val_Required = False
        Me.txtKinZipCode.Z_Val_ShowErrorIcon = False
        Me.txtKinZipCode.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtKinZipCode.Z_Val_ValidText = Nothing
        Me.txtKinZipCode.ZColumnName = "kin_zip_code"
        Me.txtKinZipCode.ZControlId = 1
        Me.txtKinZipCode.ZDataType = Nothing
        Me.txtKinZipCode.ZIsKey = False
        Me.txtKinZipCode.ZNotesMiscKey = False
        Me.txtKinZipCode.ZScreenPartId = 0
        Me.txtKinZipCode.ZTableName = Nothing
        '
        'SwLabel37
        '
        Me.SwLabel37.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel37.Location = New System.Drawing.Point(6, 180)
        Me.SwLabel37.Name = "SwLabel37"
        Me.SwLabel37.Size = New System.Drawing.Size(140, 31)
        Me.SwLabel37.TabIndex = 21
        Me.SwLabel37.Text = "Zip Code:"
        Me.SwLabel37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel37.ZControlId = 0
        '
        'txtKinState
        '
        Me.txtKinState.EnableSpellChecking = False
        Me.txtKinState.Location = New System.Drawing.Point(167, 154)
        Me.txtKinState.MaxLength = 30
        Me.txtKinState.Name = "txtKinState"
        Me.txtKinState.Size = New System.Drawing.Size(280, 24)
        Me.txtKinState.TabIndex = 20
        Me.txtKinState.Z_Val_FieldReference = Nothing
        Me.txtKinState.Z_Val_MaskEdit = ""
        Me.txtKinState.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtKinState.Z_Val_Required = False
        Me.txtKinState.Z_Val_ShowErrorIcon = False
        Me.txtKinState.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtKinState.Z_Val_ValidText = Nothing
        Me.txtKinState.ZColumnName = "kin_state"
        Me.txtKinState.ZControlId = 1
        Me.txtKinState.ZDataType = Nothing
        Me.txtKinState.ZIsKey = False
        Me.txtKinState.ZNotesMiscKey = False
        Me.txtKinState.ZScreenPartId = 0
        Me.txtKinState.ZTableName = Nothing
        '
        'SwLabel36
        '
        Me.SwLabel36.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel36.Location = New System.Drawing.Point(6, 149)
        Me.SwLabel36.Name = "SwLabel36"
        Me.SwLabel36.Size = New System.Drawing.Size(140, 31)
        Me.SwLabel36.TabIndex = 19
        Me.SwLabel36.Text = "State:"
        Me.SwLabel36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel36.ZControlId = 0
        '
        'txtKinCity
        '
        Me.txtKinCity.EnableSpellChecking = False
        Me.txtKinCity.Location = New System.Drawing.Point(167, 123)
        Me.txtKinCity.MaxLength = 30
        Me.txtKinCity.Name = "txtKinCity"
        Me.txtKinCity.Size = New System.Drawing.Size(280, 24)
        Me.txtKinCity.TabIndex = 18
        Me.txtKinCity.Z_Val_FieldReference = Nothing
        Me.txtKinCity.Z_Val_MaskEdit = ""
        Me.txtKinCity.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtKinCity.Z_Val_Required = False
        Me.txtKinCity.Z_Val_ShowErrorIcon = False
        Me.txtKinCity.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtKinCity.Z_Val_ValidText = Nothing
        Me.txtKinCity.ZColumnName = "kin_city"
        Me.txtKinCity.ZControlId = 1
        Me.txtKinCity.ZDataType = Nothing
        Me.txtKinCity.ZIsKey = False
        Me.txtKinCity.ZNotesMiscKey = False
        Me.txtKinCity.ZScreenPartId = 0
        Me.txtKinCity.ZTableName = Nothing
        '
        'city
        '
        Me.city.BackColor = System.Drawing.Color.Transparent
        Me.city.Location = New System.Drawing.Point(6, 118)
        Me.city.Name = "city"
        Me.city.Size = New System.Drawing.Size(140, 31)
        Me.city.TabIndex = 17
        Me.city.Text = "City:"
        Me.city.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.city.ZControlId = 0
        '
        'txtKinPhone
        '
        Me.txtKinPhone.EnableSpellChecking = False
        Me.txtKinPhone.Location = New System.Drawing.Point(167, 282)
        Me.txtKinPhone.MaxLength = 30
        Me.txtKinPhone.Name = "txtKinPhone"
        Me.txtKinPhone.Size = New System.Drawing.Size(280, 24)
        Me.txtKinPhone.TabIndex = 16
        Me.txtKinPhone.Z_Val_FieldReference = Nothing
        Me.txtKinPhone.Z_Val_MaskEdit = ""
        Me.txtKinPhone.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtKinPhone.Z_Val_Required = False
        Me.txtKinPhone.Z_Val_ShowErrorIcon = False
        Me.txtKinPhone.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtKinPhone.Z_Val_ValidText = Nothing
        Me.txtKinPhone.ZColumnName = "kin_local_number"
        Me.txtKinPhone.ZControlId = 1
        Me.txtKinPhone.ZDataType = Nothing
        Me.txtKinPhone.ZIsKey = False
        Me.txtKinPhone.ZNotesMiscKey = False
        Me.txtKinPhone.ZScreenPartId = 0
        Me.txtKinPhone.ZTableName = Nothing
        '
        'SwLabel34
        '
        Me.SwLabel34.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel34.Location = New System.Drawing.Point(6, 277)
        Me.SwLabel34.Name = "SwLabel34"
        Me.SwLabel34.Size = New System.Drawing.Size(140, 31)
        Me.SwLabel34.TabIndex = 15
        Me.SwLabel34.Text = "Phone:"
        Me.SwLabel34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel34.ZControlId = 0
        '
        'txtKinCountry
        '
        Me.txtKinCountry.EnableSpellChecking = False
        Me.txtKinCountry.Location = New System.Drawing.Point(167, 219)
        Me.txtKinCountry.MaxLength = 30
        Me.txtKinCountry.Name = "txtKinCountry"
        Me.txtKinCountry.Size = New System.Drawing.Size(280, 24)
        Me.txtKinCountry.TabIndex = 14
        Me.txtKinCountry.Z_Val_FieldReference = Nothing
        Me.txtKinCountry.Z_Val_MaskEdit = ""
        Me.txtKinCountry.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtKinCountry.Z_Val_Required = False
        Me.txtKinCountry.Z_Val_ShowErrorIcon = False
        Me.txtKinCountry.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtKinCountry.Z_Val_ValidText = Nothing
        Me.txtKinCountry.ZColumnName = "kin_country"
        Me.txtKinCountry.ZControlId = 1
        Me.txtKinCountry.ZDataType = Nothing
        Me.txtKinCountry.ZIsKey = False
        Me.txtKinCountry.ZNotesMiscKey = False
        Me.txtKinCountry.ZScreenPartId = 0
        Me.txtKinCountry.ZTableName = Nothing
        '
        'SwLabel33
        '
        Me.SwLabel33.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel33.Location = New System.Drawing.Point(6, 214)
        Me.SwLabel33.Name = "SwLabel33"
        Me.SwLabel33.Size = New System.Drawing.Size(140, 31)
        Me.SwLabel33.TabIndex = 13
        Me.SwLabel33.Text = "Country"
        Me.SwLabel33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel33.ZControlId = 0
        '
        'txtKinAddress
        '
        Me.txtKinAddress.EnableSpellChecking = False
        Me.txtKinAddress.Location = New System.Drawing.Point(167, 92)
        Me.txtKinAddress.MaxLength = 30
        Me.txtKinAddress.Name = "txtKinAddress"
        Me.txtKinAddress.Size = New System.Drawing.Size(280, 24)
        Me.txtKinAddress.TabIndex = 12
        Me.txtKinAddress.Z_Val_FieldReference = Nothing
        Me.txtKinAddress.Z_Val_MaskEdit = ""
        Me.txtKinAddress.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtKinAddress.Z_Val_Required = False
        Me.txtKinAddress.Z_Val_ShowErrorIcon = False
        Me.txtKinAddress.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtKinAddress.Z_Val_ValidText = Nothing
        Me.txtKinAddress.ZColumnName = "kin_address"
        Me.txtKinAddress.ZControlId = 1
        Me.txtKinAddress.ZDataType = Nothing
        Me.txtKinAddress.ZIsKey = False
        Me.txtKinAddress.ZNotesMiscKey = False
        Me.txtKinAddress.ZScreenPartId = 0
        Me.txtKinAddress.ZTableName = Nothing
        '
        'SwLabel32
        '
        Me.SwLabel32.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel32.Location = New System.Drawing.Point(6, 87)
        Me.SwLabel32.Name = "SwLabel32"
        Me.SwLabel32.Size = New System.Drawing.Size(140, 31)
        Me.SwLabel32.TabIndex = 11
        Me.SwLabel32.Text = "Address:"
        Me.SwLabel32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel32.ZControlId = 0
        '
        'txtKinLastName
        '
        Me.txtKinLastName.EnableSpellChecking = False
        Me.txtKinLastName.Location = New System.Drawing.Point(167, 61)
        Me.txtKinLastName.MaxLength = 30
        Me.txtKinLastName.Name = "txtKinLastName"
        Me.txtKinLastName.Size = New System.Drawing.Size(280, 24)
        Me.txtKinLastName.TabIndex = 10
        Me.txtKinLastName.Z_Val_FieldReference = Nothing
        Me.txtKinLastName.Z_Val_MaskEdit = ""
        Me.txtKinLastName.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtKinLastName.Z_Val_Required = False
        Me.txtKinLastName.Z_Val_ShowErrorIcon = False
        Me.txtKinLastName.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtKinLastName.Z_Val_ValidText = Nothing
        Me.txtKinLastName.ZColumnName = "kin_last_name"
        Me.txtKinLastName.ZControlId = 1
        Me.txtKinLastName.ZDataType = Nothing
        Me.txtKinLastName.ZIsKey = False
        Me.txtKinLastName.ZNotesMiscKey = False
        Me.txtKinLastName.ZScreenPartId = 0
        Me.txtKinLastName.ZTableName = Nothing
        '
        'SwLabel31
        '
        Me.SwLabel31.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel31.Location = New System.Drawing.Point(6, 56)
        Me.SwLabel31.Name = "SwLabel31"
        Me.SwLabel31.Size = New System.Drawing.Size(140, 31)
        Me.SwLabel31.TabIndex = 9
        Me.SwLabel31.Text = "Last Name:"
        Me.SwLabel31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel31.ZControlId = 0
        '
        'txtKinFirstName
        '
        Me.txtKinFirstName.EnableSpellChecking = False
        Me.txtKinFirstName.Location = New System.Drawing.Point(167, 30)
        Me.txtKinFirstName.MaxLength = 30
        Me.txtKinFirstName.Name = "txtKinFirstName"
        Me.txtKinFirstName.Size = New System.Drawing.Size(280, 24)
        Me.txtKinFirstName.TabIndex = 8
        Me.txtKinFirstName.Z_Val_FieldReference = Nothing
        Me.txtKinFirstName.Z_Val_MaskEdit = ""
        Me.txtKinFirstName.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtKinFirstName.Z_Val_Required = False
        Me.txtKinFirstName.Z_Val_ShowErrorIcon = False
        Me.txtKinFirstName.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtKinFirstName.Z_Val_ValidText = Nothing
        Me.txtKinFirstName.ZColumnName = "kin_first_name"
        Me.txtKinFirstName.ZControlId = 1
        Me.txtKinFirstName.ZDataType = Nothing
        Me.txtKinFirstName.ZIsKey = False
        Me.txtKinFirstName.ZNotesMiscKey = False
        Me.txtKinFirstName.ZScreenPartId = 0
        Me.txtKinFirstName.ZTableName = Nothing
        '
        'SwLabel30
        '
        Me.SwLabel30.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel30.Location = New System.Drawing.Point(6, 25)
        Me.SwLabel30.Name = "SwLabel30"
        Me.SwLabel30.Size = New System.Drawing.Size(140, 31)
        Me.SwLabel30.TabIndex = 7
        Me.SwLabel30.Text = "First Name:"
        Me.SwLabel30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel30.ZControlId = 0
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage5.Controls.Add(Me.fgPatientCustomQuestions)
        Me.TabPage5.Controls.Add(Me.SwLabel47)
        Me.TabPage5.Location = New System.Drawing.Point(4, 27)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(642, 554)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Misc"
        '
        'fgPatientCustomQuestions
        '
        Me.fgPatientCustomQuestions.AllowEditing = False
        Me.fgPatientCustomQuestions.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgPatientCustomQuestions.AutoResize = True
        Me.fgPatientCustomQuestions.ColumnInfo = "3,0,0,0,0,115,Columns:0{Name:""q_id"";Caption:""q_id"";Visible:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Width:314;Name:""question"";Caption:""Question"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "2{Width:299;Name:""answer"";Caption:""Answer"";}" & Global.Microsoft.VisualBasic.ChrW(9) & ""
        Me.fgPatientCustomQuestions.ExtendLastCol = True
        Me.fgPatientCustomQuestions.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fgPatientCustomQuestions.Location = New System.Drawing.Point(7, 36)
        Me.fgPatientCustomQuestions.Name = "fgPatientCustomQuestions"
        Me.fgPatientCustomQuestions.Rows.Count = 13
        Me.fgPatientCustomQuestions.Rows.DefaultSize = 25
        Me.fgPatientCustomQuestions.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgPatientCustomQuestions.Size = New System.Drawing.Size(630, 515)
        Me.fgPatientCustomQuestions.StyleInfo = resources.GetString("fgPatientCustomQuestions.StyleInfo")
        Me.fgPatientCustomQuestions.TabIndex = 10
        '
        'SwLabel47
        '
        Me.SwLabel47.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel47.Location = New System.Drawing.Point(6, 3)
        Me.SwLabel47.Name = "SwLabel47"
        Me.SwLabel47.Size = New System.Drawing.Size(206, 31)
        Me.SwLabel47.TabIndex = 8
        Me.SwLabel47.Text = "Patient Answered Questions:"
        Me.SwLabel47.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel47.ZControlId = 0
        '
        'btnScanCode
        '
        Me.btnScanCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnScanCode.Location = New System.Drawing.Point(12, 224)
        Me.btnScanCode.Name = "btnScanCode"
        Me.btnScanCode.Size = New System.Drawing.Size(64, 64)
        Me.btnScanCode.TabIndex = 4
        Me.btnScanCode.Text = "Scan Code"
        Me.btnScanCode.ZControlId = 0
        '
        'btnXRayExport
        '
        Me.btnXRayExport.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnXRayExport.Location = New System.Drawing.Point(12, 505)
        Me.btnXRayExport.Name = "btnXRayExport"
        Me.btnXRayExport.Size = New System.Drawing.Size(64, 64)
        Me.btnXRayExport.TabIndex = 5
        Me.btnXRayExport.Text = "X-Ray Export"
        Me.btnXRayExport.ZControlId = 0
        '
        'SwButtonGeneric1
        '
        Me.SwButtonGeneric1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.SwButtonGeneric1.Location = New System.Drawing.Point(12, 427)
        Me.SwButtonGeneric1.Name = "SwButtonGeneric1"
        Me.SwButtonGeneric1.Size = New System.Drawing.Size(64, 64)
        Me.SwButtonGeneric1.TabIndex = 6
        Me.SwButtonGeneric1.Text = "X-Ray Import"
        Me.SwButtonGeneric1.ZControlId = 0
        '
        'btnPrintLabel
        '
        Me.btnPrintLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrintLabel.Location = New System.Drawing.Point(12, 296)
        Me.btnPrintLabel.Name = "btnPrintLabel"
        Me.btnPrintLabel.Size = New System.Drawing.Size(64, 64)
        Me.btnPrintLabel.TabIndex = 7
        Me.btnPrintLabel.Text = "Print Label"
        Me.btnPrintLabel.ZControlId = 0
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.miEdit})
        '
        'miEdit
        '
        Me.miEdit.Index = 0
        Me.miEdit.Text = "Edit"
        '
        'PatientEdit
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 17)
        Me.ClientSize = New System.Drawing.Size(738, 585)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "PatientEdit"
        Me.Text = "Edit Patient"
        Me.ZScreenId = 203
        Me.ZTableName = "patient"
        Me.Controls.SetChildIndex(Me.pnlStandard, 0)
        Me.Controls.SetChildIndex(Me.TabControl1, 0)
        Me.pnlStandard.ResumeLayout(False)
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.SwPanel19.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        CType(Me.fgPatientCustomQuestions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class

#End Region
