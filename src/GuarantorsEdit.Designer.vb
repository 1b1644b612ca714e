Partial Class GuarantorsEdit
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblFirstName = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwLabel2 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwLabel3 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwLabel4 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtFirstName = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.txtAddress1 = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.txtPhone1 = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.txtPhone2 = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.txtGuarantorId = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.txtAddress2 = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel6 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtCity = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel5 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtZip = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.lblZip = New Melralin.Solutions.swWindowControls.swLabel()
        Me.lblState = New Melralin.Solutions.swWindowControls.swLabel()
        Me.cmbState = New Melralin.Solutions.swWindowControls.swComboBox()
        Me.txtLastName = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.lblLastName = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtEmail = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel8 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwCheckBox1 = New Melralin.Solutions.swWindowControls.swCheckBox()
        Me.SwLabel12 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.rbMale = New Melralin.Solutions.swWindowControls.swRadioButton()
        Me.rbFemale = New Melralin.Solutions.swWindowControls.swRadioButton()
        Me.txtDateOfBirth = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel11 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.TabControl1 = New Melralin.Solutions.swWindowControls.swTabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.SwLabel1 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.cmbAutoPlace = New Melralin.Solutions.swWindowControls.swComboBox()
        Me.txtCopay = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel61 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwLabel60 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.dtpInsThruDt = New Melralin.Solutions.swWindowControls.swDateTimePicker()
        Me.txtClaimNo = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel59 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwLabel58 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.dtpSignatureOnFile = New Melralin.Solutions.swWindowControls.swDateTimePicker()
        Me.txtPriorAuth = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel57 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.cbReleaseSignature = New Melralin.Solutions.swWindowControls.swCheckBox()
        Me.cbAcceptAssignment = New Melralin.Solutions.swWindowControls.swCheckBox()
        Me.SwLabel55 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.dtpInsEffectiveDt = New Melralin.Solutions.swWindowControls.swDateTimePicker()
        Me.txtGroupName = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel54 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtGroupNo = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel52 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwLabel53 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtPolicy = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.pnlStandard.SuspendLayout()
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlStandard
        '
        Me.pnlStandard.Size = New System.Drawing.Size(80, 521)
        Me.pnlStandard.TabIndex = 25
        '
        'lblFirstName
        '
        Me.lblFirstName.BackColor = System.Drawing.Color.Transparent
        Me.lblFirstName.Location = New System.Drawing.Point(8, 47)
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.Size = New System.Drawing.Size(100, 23)
        Me.lblFirstName.TabIndex = 3
        Me.lblFirstName.Text = "First Name:"
        Me.lblFirstName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFirstName.ZControlId = 0
        '
        'SwLabel2
        '
        Me.SwLabel2.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel2.Location = New System.Drawing.Point(8, 109)
        Me.SwLabel2.Name = "SwLabel2"
        Me.SwLabel2.Size = New System.Drawing.Size(120, 23)
        Me.SwLabel2.TabIndex = 11
        Me.SwLabel2.Text = "Address Line 1:"
        Me.SwLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel2.ZControlId = 0
        '
        'SwLabel3
        '
        Me.SwLabel3.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel3.Location = New System.Drawing.Point(8, 269)
        Me.SwLabel3.Name = "SwLabel3"
        Me.SwLabel3.Size = New System.Drawing.Size(100, 23)
        Me.SwLabel3.TabIndex = 21
        Me.SwLabel3.Text = "Phone 1:"
        Me.SwLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel3.ZControlId = 0
        '
        'SwLabel4
        '
        Me.SwLabel4.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel4.Location = New System.Drawing.Point(8, 301)
        Me.SwLabel4.Name = "SwLabel4"
        Me.SwLabel4.Size = New System.Drawing.Size(100, 23)
        Me.SwLabel4.TabIndex = 23
        Me.SwLabel4.Text = "Phone 2:"
        Me.SwLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel4.ZControlId = 0
        '
        'txtFirstName
        '
        Me.txtFirstName.EnableSpellChecking = False
        Me.txtFirstName.Location = New System.Drawing.Point(128, 47)
        Me.txtFirstName.MaxLength = 60
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(344, 24)
        Me.txtFirstName.TabIndex = 2
        Me.txtFirstName.Z_Val_FieldReference = Nothing
        Me.txtFirstName.Z_Val_MaskEdit = ""
        Me.txtFirstName.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.Standard
        Me.txtFirstName.Z_Val_Required = False
        Me.txtFirstName.Z_Val_ShowErrorIcon = False
        Me.txtFirstName.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.NoEvaluation
        Me.txtFirstName.Z_Val_ValidText = Nothing
        Me.txtFirstName.ZColumnName = "first_name"
        Me.txtFirstName.ZControlId = 0
        Me.txtFirstName.ZDataType = Nothing
        Me.txtFirstName.ZIsKey = False
        Me.txtFirstName.ZNotesMiscKey = False
        Me.txtFirstName.ZScreenPartId = 0
        Me.txtFirstName.ZTableName = Nothing
        '
        'txtAddress1
        '
        Me.txtAddress1.EnableSpellChecking = False
        Me.txtAddress1.Location = New System.Drawing.Point(128, 109)
        Me.txtAddress1.MaxLength = 40
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.Size = New System.Drawing.Size(344, 24)
        Me.txtAddress1.TabIndex = 4
        Me.txtAddress1.Z_Val_FieldReference = Nothing
        Me.txtAddress1.Z_Val_MaskEdit = ""
        Me.txtAddress1.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.Standard
        Me.txtAddress1.Z_Val_Required = False
        Me.txtAddress1.Z_Val_ShowErrorIcon = False
        Me.txtAddress1.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.NoEvaluation
        Me.txtAddress1.Z_Val_ValidText = Nothing
        Me.txtAddress1.ZColumnName = "address_1"
        Me.txtAddress1.ZControlId = 0
        Me.txtAddress1.ZDataType = Nothing
        Me.txtAddress1.ZIsKey = False
        Me.txtAddress1.ZNotesMiscKey = False
        Me.txtAddress1.ZScreenPartId = 0
        Me.txtAddress1.ZTableName = Nothing
        '
        'txtPhone1
        '
        Me.txtPhone1.EnableSpellChecking = False
        Me.txtPhone1.Location = New System.Drawing.Point(128, 269)
        Me.txtPhone1.MaxLength = 50
        Me.txtPhone1.Name = "txtPhone1"
        Me.txtPhone1.Size = New System.Drawing.Size(144, 24)
        Me.txtPhone1.TabIndex = 9
        Me.txtPhone1.Text = "(___) ___-____"
        Me.txtPhone1.Z_Val_FieldReference = Nothing
        Me.txtPhone1.Z_Val_MaskEdit = "(###) ###-####"
        Me.txtPhone1.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.Standard
        Me.txtPhone1.Z_Val_Required = False
        Me.txtPhone1.Z_Val_ShowErrorIcon = False
        Me.txtPhone1.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.MaskEdit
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
        Me.txtPhone2.Location = New System.Drawing.Point(128, 301)
        Me.txtPhone2.MaxLength = 50
        Me.txtPhone2.Name = "txtPhone2"
        Me.txtPhone2.Size = New System.Drawing.Size(144, 24)
        Me.txtPhone2.TabIndex = 10
        Me.txtPhone2.Text = "(___) ___-____"
        Me.txtPhone2.Z_Val_FieldReference = Nothing
        Me.txtPhone2.Z_Val_MaskEdit = "(###) ###-####"
        Me.txtPhone2.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.Standard
        Me.txtPhone2.Z_Val_Required = False
        Me.txtPhone2.Z_Val_ShowErrorIcon = False
        Me.txtPhone2.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.MaskEdit
        Me.txtPhone2.Z_Val_ValidText = Nothing
        Me.txtPhone2.ZColumnName = "phone_2"
        Me.txtPhone2.ZControlId = 0
        Me.txtPhone2.ZDataType = Nothing
        Me.txtPhone2.ZIsKey = False
        Me.txtPhone2.ZNotesMiscKey = False
        Me.txtPhone2.ZScreenPartId = 0
        Me.txtPhone2.ZTableName = Nothing
        '
        'txtGuarantorId
        '
        Me.txtGuarantorId.EnableSpellChecking = False
        Me.txtGuarantorId.Location = New System.Drawing.Point(448, 276)
        Me.txtGuarantorId.MaxLength = 14
        Me.txtGuarantorId.Name = "txtGuarantorId"
        Me.txtGuarantorId.Size = New System.Drawing.Size(59, 24)
        Me.txtGuarantorId.TabIndex = 24
        Me.txtGuarantorId.Visible = False
        Me.txtGuarantorId.Z_Val_FieldReference = Nothing
        Me.txtGuarantorId.Z_Val_MaskEdit = ""
        Me.txtGuarantorId.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.Standard
        Me.txtGuarantorId.Z_Val_Required = False
        Me.txtGuarantorId.Z_Val_ShowErrorIcon = False
        Me.txtGuarantorId.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.NoEvaluation
        Me.txtGuarantorId.Z_Val_ValidText = Nothing
        Me.txtGuarantorId.ZColumnName = "guarantor_id"
        Me.txtGuarantorId.ZControlId = 0
        Me.txtGuarantorId.ZDataType = "Number"
        Me.txtGuarantorId.ZIsKey = True
        Me.txtGuarantorId.ZNotesMiscKey = False
        Me.txtGuarantorId.ZScreenPartId = 0
        Me.txtGuarantorId.ZTableName = Nothing
        '
        'txtAddress2
        '
        Me.txtAddress2.EnableSpellChecking = False
        Me.txtAddress2.Location = New System.Drawing.Point(128, 141)
        Me.txtAddress2.MaxLength = 40
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.Size = New System.Drawing.Size(344, 24)
        Me.txtAddress2.TabIndex = 5
        Me.txtAddress2.Z_Val_FieldReference = Nothing
        Me.txtAddress2.Z_Val_MaskEdit = ""
        Me.txtAddress2.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.Standard
        Me.txtAddress2.Z_Val_Required = False
        Me.txtAddress2.Z_Val_ShowErrorIcon = False
        Me.txtAddress2.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.NoEvaluation
        Me.txtAddress2.Z_Val_ValidText = Nothing
        Me.txtAddress2.ZColumnName = "address_2"
        Me.txtAddress2.ZControlId = 0
        Me.txtAddress2.ZDataType = Nothing
        Me.txtAddress2.ZIsKey = False
        Me.txtAddress2.ZNotesMiscKey = False
        Me.txtAddress2.ZScreenPartId = 0
        Me.txtAddress2.ZTableName = Nothing
        '
        'SwLabel6
        '
        Me.SwLabel6.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel6.Location = New System.Drawing.Point(8, 141)
        Me.SwLabel6.Name = "SwLabel6"
        Me.SwLabel6.Size = New System.Drawing.Size(120, 23)
        Me.SwLabel6.TabIndex = 13
        Me.SwLabel6.Text = "Address Line 2:"
        Me.SwLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel6.ZControlId = 0
        '
        'txtCity
        '
        Me.txtCity.EnableSpellChecking = False
        Me.txtCity.Location = New System.Drawing.Point(128, 173)
        Me.txtCity.MaxLength = 40
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(344, 24)
        Me.txtCity.TabIndex = 6
        Me.txtCity.Z_Val_FieldReference = Nothing
        Me.txtCity.Z_Val_MaskEdit = ""
        Me.txtCity.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.Standard
        Me.txtCity.Z_Val_Required = False
        Me.txtCity.Z_Val_ShowErrorIcon = False
        Me.txtCity.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.NoEvaluation
        Me.txtCity.Z_Val_ValidText = Nothing
        Me.txtCity.ZColumnName = "city"
        Me.txtCity.ZControlId = 0
        Me.txtCity.ZDataType = Nothing
        Me.txtCity.ZIsKey = False
        Me.txtCity.ZNotesMiscKey = False
        Me.txtCity.ZScreenPartId = 0
        Me.txtCity.ZTableName = Nothing
        '
        'SwLabel5
        '
        Me.SwLabel5.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel5.Location = New System.Drawing.Point(8, 173)
        Me.SwLabel5.Name = "SwLabel5"
        Me.SwLabel5.Size = New System.Drawing.Size(120, 23)
        Me.SwLabel5.TabIndex = 15
        Me.SwLabel5.Text = "City:"
        Me.SwLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel5.ZControlId = 0
        '
        'txtZip
        '
        Me.txtZip.EnableSpellChecking = False
        Me.txtZip.Location = New System.Drawing.Point(128, 237)
        Me.txtZip.MaxLength = 10
        Me.txtZip.Name = "txtZip"
        Me.txtZip.Size = New System.Drawing.Size(144, 24)
        Me.txtZip.TabIndex = 8
        Me.txtZip.Text = "_____"
        Me.txtZip.Z_Val_FieldReference = Nothing
        Me.txtZip.Z_Val_MaskEdit = "#####"
        Me.txtZip.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.Standard
        Me.txtZip.Z_Val_Required = False
        Me.txtZip.Z_Val_ShowErrorIcon = False
        Me.txtZip.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.MaskEdit
        Me.txtZip.Z_Val_ValidText = Nothing
        Me.txtZip.ZColumnName = "zip"
        Me.txtZip.ZControlId = 0
        Me.txtZip.ZDataType = Nothing
        Me.txtZip.ZIsKey = False
        Me.txtZip.ZNotesMiscKey = False
        Me.txtZip.ZScreenPartId = 0
        Me.txtZip.ZTableName = Nothing
        '
        'lblZip
        '
        Me.lblZip.BackColor = System.Drawing.Color.Transparent
        Me.lblZip.Location = New System.Drawing.Point(8, 237)
        Me.lblZip.Name = "lblZip"
        Me.lblZip.Size = New System.Drawing.Size(120, 23)
        Me.lblZip.TabIndex = 19
        Me.lblZip.Text = "ZIP:"
        Me.lblZip.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblZip.ZControlId = 0
        '
        'lblState
        '
        Me.lblState.BackColor = System.Drawing.Color.Transparent
        Me.lblState.Location = New System.Drawing.Point(8, 205)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(120, 23)
        Me.lblState.TabIndex = 17
        Me.lblState.Text = "State:"
        Me.lblState.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblState.ZControlId = 0
        '
        'cmbState
        '
        Me.cmbState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbState.Location = New System.Drawing.Point(128, 205)
        Me.cmbState.Name = "cmbState"
        Me.cmbState.Size = New System.Drawing.Size(146, 26)
        Me.cmbState.TabIndex = 7
        Me.cmbState.ZColumnName = "state"
        Me.cmbState.ZComboBoxId = 2
        Me.cmbState.ZControlId = 0
        Me.cmbState.ZDataType = "String"
        Me.cmbState.ZIsKey = False
        Me.cmbState.ZTableName = Nothing
        '
        'txtLastName
        '
        Me.txtLastName.EnableSpellChecking = False
        Me.txtLastName.Location = New System.Drawing.Point(128, 79)
        Me.txtLastName.MaxLength = 60
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(344, 24)
        Me.txtLastName.TabIndex = 3
        Me.txtLastName.Z_Val_FieldReference = Nothing
        Me.txtLastName.Z_Val_MaskEdit = ""
        Me.txtLastName.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.Standard
        Me.txtLastName.Z_Val_Required = False
        Me.txtLastName.Z_Val_ShowErrorIcon = False
        Me.txtLastName.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.NoEvaluation
        Me.txtLastName.Z_Val_ValidText = Nothing
        Me.txtLastName.ZColumnName = "last_name"
        Me.txtLastName.ZControlId = 0
        Me.txtLastName.ZDataType = Nothing
        Me.txtLastName.ZIsKey = False
        Me.txtLastName.ZNotesMiscKey = False
        Me.txtLastName.ZScreenPartId = 0
        Me.txtLastName.ZTableName = Nothing
        '
        'lblLastName
        '
        Me.lblLastName.BackColor = System.Drawing.Color.Transparent
        Me.lblLastName.Location = New System.Drawing.Point(8, 79)
        Me.lblLastName.Name = "lblLastName"
        Me.lblLastName.Size = New System.Drawing.Size(114, 23)
        Me.lblLastName.TabIndex = 5
        Me.lblLastName.Text = "Last Name:"
        Me.lblLastName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLastName.ZControlId = 0
        '
        'txtEmail
        '
        Me.txtEmail.EnableSpellChecking = False
        Me.txtEmail.Location = New System.Drawing.Point(128, 361)
        Me.txtEmail.MaxLength = 40
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(344, 24)
        Me.txtEmail.TabIndex = 12
        Me.txtEmail.Z_Val_FieldReference = Nothing
        Me.txtEmail.Z_Val_MaskEdit = ""
        Me.txtEmail.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.Standard
        Me.txtEmail.Z_Val_Required = False
        Me.txtEmail.Z_Val_ShowErrorIcon = False
        Me.txtEmail.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.NoEvaluation
        Me.txtEmail.Z_Val_ValidText = Nothing
        Me.txtEmail.ZColumnName = "email_address"
        Me.txtEmail.ZControlId = 0
        Me.txtEmail.ZDataType = Nothing
        Me.txtEmail.ZIsKey = False
        Me.txtEmail.ZNotesMiscKey = False
        Me.txtEmail.ZScreenPartId = 0
        Me.txtEmail.ZTableName = Nothing
        '
        'SwLabel8
        '
        Me.SwLabel8.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel8.Location = New System.Drawing.Point(8, 361)
        Me.SwLabel8.Name = "SwLabel8"
        Me.SwLabel8.Size = New System.Drawing.Size(120, 23)
        Me.SwLabel8.TabIndex = 29
        Me.SwLabel8.Text = "E-Mail"
        Me.SwLabel8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel8.ZControlId = 0
        '
        'SwCheckBox1
        '
        Me.SwCheckBox1.BackColor = System.Drawing.Color.Transparent
        Me.SwCheckBox1.Location = New System.Drawing.Point(363, 17)
        Me.SwCheckBox1.Name = "SwCheckBox1"
        Me.SwCheckBox1.Size = New System.Drawing.Size(157, 24)
        Me.SwCheckBox1.TabIndex = 33
        Me.SwCheckBox1.Text = "Company Referral"
        Me.SwCheckBox1.UseVisualStyleBackColor = False
        Me.SwCheckBox1.ZCheckedColor = CType(0, Byte)
        Me.SwCheckBox1.ZColumnName = "company_referral"
        Me.SwCheckBox1.ZControlId = 0
        Me.SwCheckBox1.ZDatabaseValue = Nothing
        Me.SwCheckBox1.ZIsKey = False
        Me.SwCheckBox1.ZSaveValue = Nothing
        Me.SwCheckBox1.ZTableName = Nothing
        '
        'SwLabel12
        '
        Me.SwLabel12.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel12.Location = New System.Drawing.Point(8, 14)
        Me.SwLabel12.Name = "SwLabel12"
        Me.SwLabel12.Size = New System.Drawing.Size(74, 23)
        Me.SwLabel12.TabIndex = 31
        Me.SwLabel12.Text = "Sex:"
        Me.SwLabel12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel12.ZControlId = 0
        '
        'rbMale
        '
        Me.rbMale.BackColor = System.Drawing.Color.Transparent
        Me.rbMale.Location = New System.Drawing.Point(256, 9)
        Me.rbMale.Name = "rbMale"
        Me.rbMale.Size = New System.Drawing.Size(64, 32)
        Me.rbMale.TabIndex = 1
        Me.rbMale.Text = "Male"
        Me.rbMale.UseVisualStyleBackColor = False
        Me.rbMale.ZCheckedColor = CType(0, Byte)
        Me.rbMale.ZColumnName = "sex"
        Me.rbMale.ZControlId = 0
        Me.rbMale.ZDatabaseValue = "Male"
        Me.rbMale.ZFamily = 0
        Me.rbMale.ZIsKey = False
        Me.rbMale.ZSaveValue = ""
        Me.rbMale.ZTableName = Nothing
        '
        'rbFemale
        '
        Me.rbFemale.BackColor = System.Drawing.Color.Transparent
        Me.rbFemale.Location = New System.Drawing.Point(128, 9)
        Me.rbFemale.Name = "rbFemale"
        Me.rbFemale.Size = New System.Drawing.Size(88, 32)
        Me.rbFemale.TabIndex = 0
        Me.rbFemale.Text = "Female"
        Me.rbFemale.UseVisualStyleBackColor = False
        Me.rbFemale.ZCheckedColor = CType(0, Byte)
        Me.rbFemale.ZColumnName = "sex"
        Me.rbFemale.ZControlId = 0
        Me.rbFemale.ZDatabaseValue = "Female"
        Me.rbFemale.ZFamily = 1
        Me.rbFemale.ZIsKey = False
        Me.rbFemale.ZSaveValue = ""
        Me.rbFemale.ZTableName = Nothing
        '
        'txtDateOfBirth
        '
        Me.txtDateOfBirth.EnableSpellChecking = False
        Me.txtDateOfBirth.Location = New System.Drawing.Point(128, 331)
        Me.txtDateOfBirth.MaxLength = 50
        Me.txtDateOfBirth.Name = "txtDateOfBirth"
        Me.txtDateOfBirth.Size = New System.Drawing.Size(121, 24)
        Me.txtDateOfBirth.TabIndex = 11
        Me.txtDateOfBirth.Text = "__/__/____"
        Me.txtDateOfBirth.Z_Val_FieldReference = Nothing
        Me.txtDateOfBirth.Z_Val_MaskEdit = "##/##/####"
        Me.txtDateOfBirth.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.Standard
        Me.txtDateOfBirth.Z_Val_Required = False
        Me.txtDateOfBirth.Z_Val_ShowErrorIcon = False
        Me.txtDateOfBirth.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.MaskEdit
        Me.txtDateOfBirth.Z_Val_ValidText = Nothing
        Me.txtDateOfBirth.ZColumnName = "date_of_birth"
        Me.txtDateOfBirth.ZControlId = 0
        Me.txtDateOfBirth.ZDataType = "Date"
        Me.txtDateOfBirth.ZIsKey = False
        Me.txtDateOfBirth.ZNotesMiscKey = False
        Me.txtDateOfBirth.ZScreenPartId = 0
        Me.txtDateOfBirth.ZTableName = Nothing
        '
        'SwLabel11
        '
        Me.SwLabel11.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel11.Location = New System.Drawing.Point(6, 332)
        Me.SwLabel11.Name = "SwLabel11"
        Me.SwLabel11.Size = New System.Drawing.Size(102, 23)
        Me.SwLabel11.TabIndex = 37
        Me.SwLabel11.Text = "Date of Birth:"
        Me.SwLabel11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel11.ZControlId = 0
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.TabControl1.Location = New System.Drawing.Point(80, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(704, 521)
        Me.TabControl1.TabIndex = 39
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.txtAddress1)
        Me.TabPage1.Controls.Add(Me.txtDateOfBirth)
        Me.TabPage1.Controls.Add(Me.lblFirstName)
        Me.TabPage1.Controls.Add(Me.SwLabel11)
        Me.TabPage1.Controls.Add(Me.SwLabel2)
        Me.TabPage1.Controls.Add(Me.SwLabel12)
        Me.TabPage1.Controls.Add(Me.SwLabel3)
        Me.TabPage1.Controls.Add(Me.rbMale)
        Me.TabPage1.Controls.Add(Me.SwLabel4)
        Me.TabPage1.Controls.Add(Me.rbFemale)
        Me.TabPage1.Controls.Add(Me.txtFirstName)
        Me.TabPage1.Controls.Add(Me.txtPhone1)
        Me.TabPage1.Controls.Add(Me.txtPhone2)
        Me.TabPage1.Controls.Add(Me.txtEmail)
        Me.TabPage1.Controls.Add(Me.SwLabel6)
        Me.TabPage1.Controls.Add(Me.SwLabel8)
        Me.TabPage1.Controls.Add(Me.txtAddress2)
        Me.TabPage1.Controls.Add(Me.txtLastName)
        Me.TabPage1.Controls.Add(Me.SwLabel5)
        Me.TabPage1.Controls.Add(Me.lblLastName)
        Me.TabPage1.Controls.Add(Me.txtCity)
        Me.TabPage1.Controls.Add(Me.cmbState)
        Me.TabPage1.Controls.Add(Me.lblZip)
        Me.TabPage1.Controls.Add(Me.lblState)
        Me.TabPage1.Controls.Add(Me.txtZip)
        Me.TabPage1.Controls.Add(Me.SwCheckBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 27)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(696, 490)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Main"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.SwLabel1)
        Me.TabPage2.Controls.Add(Me.cmbAutoPlace)
        Me.TabPage2.Controls.Add(Me.txtCopay)
        Me.TabPage2.Controls.Add(Me.SwLabel61)
        Me.TabPage2.Controls.Add(Me.SwLabel60)
        Me.TabPage2.Controls.Add(Me.dtpInsThruDt)
        Me.TabPage2.Controls.Add(Me.txtClaimNo)
        Me.TabPage2.Controls.Add(Me.SwLabel59)
        Me.TabPage2.Controls.Add(Me.SwLabel58)
        Me.TabPage2.Controls.Add(Me.dtpSignatureOnFile)
        Me.TabPage2.Controls.Add(Me.txtPriorAuth)
        Me.TabPage2.Controls.Add(Me.SwLabel57)
        Me.TabPage2.Controls.Add(Me.cbReleaseSignature)
        Me.TabPage2.Controls.Add(Me.cbAcceptAssignment)
        Me.TabPage2.Controls.Add(Me.SwLabel55)
        Me.TabPage2.Controls.Add(Me.dtpInsEffectiveDt)
        Me.TabPage2.Controls.Add(Me.txtGroupName)
        Me.TabPage2.Controls.Add(Me.SwLabel54)
        Me.TabPage2.Controls.Add(Me.txtGroupNo)
        Me.TabPage2.Controls.Add(Me.SwLabel52)
        Me.TabPage2.Controls.Add(Me.SwLabel53)
        Me.TabPage2.Controls.Add(Me.txtPolicy)
        Me.TabPage2.Location = New System.Drawing.Point(4, 27)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(696, 490)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Insurance"
        '
        'SwLabel1
        '
        Me.SwLabel1.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel1.Location = New System.Drawing.Point(316, 168)
        Me.SwLabel1.Name = "SwLabel1"
        Me.SwLabel1.Size = New System.Drawing.Size(102, 24)
        Me.SwLabel1.TabIndex = 20
        Me.SwLabel1.Text = "Auto Place:"
        Me.SwLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel1.ZControlId = 0
        '
        'cmbAutoPlace
        '
        Me.cmbAutoPlace.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAutoPlace.Location = New System.Drawing.Point(443, 168)
        Me.cmbAutoPlace.Name = "cmbAutoPlace"
        Me.cmbAutoPlace.Size = New System.Drawing.Size(121, 26)
        Me.cmbAutoPlace.TabIndex = 21
        Me.cmbAutoPlace.ZColumnName = "auto_place"
        Me.cmbAutoPlace.ZComboBoxId = 2
        Me.cmbAutoPlace.ZControlId = 0
        Me.cmbAutoPlace.ZDataType = "String"
        Me.cmbAutoPlace.ZIsKey = False
        Me.cmbAutoPlace.ZTableName = Nothing
        '
        'txtCopay
        '
        Me.txtCopay.EnableSpellChecking = False
        Me.txtCopay.Location = New System.Drawing.Point(137, 168)
        Me.txtCopay.MaxLength = 15
        Me.txtCopay.Name = "txtCopay"
        Me.txtCopay.Size = New System.Drawing.Size(87, 24)
        Me.txtCopay.TabIndex = 19
        Me.txtCopay.Z_Val_FieldReference = Nothing
        Me.txtCopay.Z_Val_MaskEdit = ""
        Me.txtCopay.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.Standard
        Me.txtCopay.Z_Val_Required = False
        Me.txtCopay.Z_Val_ShowErrorIcon = False
        Me.txtCopay.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.OnlySpecifiedText
        Me.txtCopay.Z_Val_ValidText = "0123456789"
        Me.txtCopay.ZColumnName = "insur_copay"
        Me.txtCopay.ZControlId = 0
        Me.txtCopay.ZDataType = Nothing
        Me.txtCopay.ZIsKey = False
        Me.txtCopay.ZNotesMiscKey = False
        Me.txtCopay.ZScreenPartId = 0
        Me.txtCopay.ZTableName = Nothing
        '
        'SwLabel61
        '
        Me.SwLabel61.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel61.Location = New System.Drawing.Point(7, 168)
        Me.SwLabel61.Name = "SwLabel61"
        Me.SwLabel61.Size = New System.Drawing.Size(69, 24)
        Me.SwLabel61.TabIndex = 18
        Me.SwLabel61.Text = "Copay:"
        Me.SwLabel61.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel61.ZControlId = 0
        '
        'SwLabel60
        '
        Me.SwLabel60.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel60.Location = New System.Drawing.Point(316, 138)
        Me.SwLabel60.Name = "SwLabel60"
        Me.SwLabel60.Size = New System.Drawing.Size(112, 24)
        Me.SwLabel60.TabIndex = 16
        Me.SwLabel60.Text = "Ins Thru Date:"
        Me.SwLabel60.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel60.ZControlId = 0
        '
        'dtpInsThruDt
        '
        Me.dtpInsThruDt.Checked = False
        Me.dtpInsThruDt.Location = New System.Drawing.Point(443, 136)
        Me.dtpInsThruDt.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpInsThruDt.Name = "dtpInsThruDt"
        Me.dtpInsThruDt.ShowCheckBox = True
        Me.dtpInsThruDt.Size = New System.Drawing.Size(245, 24)
        Me.dtpInsThruDt.TabIndex = 17
        Me.dtpInsThruDt.ZColumnName = "ins_thru_dt"
        Me.dtpInsThruDt.ZControlId = 0
        Me.dtpInsThruDt.ZIsKey = False
        Me.dtpInsThruDt.ZTableName = Nothing
        '
        'txtClaimNo
        '
        Me.txtClaimNo.EnableSpellChecking = False
        Me.txtClaimNo.Location = New System.Drawing.Point(137, 138)
        Me.txtClaimNo.MaxLength = 25
        Me.txtClaimNo.Name = "txtClaimNo"
        Me.txtClaimNo.Size = New System.Drawing.Size(142, 24)
        Me.txtClaimNo.TabIndex = 15
        Me.txtClaimNo.Z_Val_FieldReference = Nothing
        Me.txtClaimNo.Z_Val_MaskEdit = ""
        Me.txtClaimNo.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.Standard
        Me.txtClaimNo.Z_Val_Required = False
        Me.txtClaimNo.Z_Val_ShowErrorIcon = False
        Me.txtClaimNo.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.NoEvaluation
        Me.txtClaimNo.Z_Val_ValidText = Nothing
        Me.txtClaimNo.ZColumnName = "insur_claim_no"
        Me.txtClaimNo.ZControlId = 0
        Me.txtClaimNo.ZDataType = Nothing
        Me.txtClaimNo.ZIsKey = False
        Me.txtClaimNo.ZNotesMiscKey = False
        Me.txtClaimNo.ZScreenPartId = 0
        Me.txtClaimNo.ZTableName = Nothing
        '
        'SwLabel59
        '
        Me.SwLabel59.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel59.Location = New System.Drawing.Point(7, 138)
        Me.SwLabel59.Name = "SwLabel59"
        Me.SwLabel59.Size = New System.Drawing.Size(88, 24)
        Me.SwLabel59.TabIndex = 14
        Me.SwLabel59.Text = "Claim #:"
        Me.SwLabel59.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel59.ZControlId = 0
        '
        'SwLabel58
        '
        Me.SwLabel58.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel58.Location = New System.Drawing.Point(316, 77)
        Me.SwLabel58.Name = "SwLabel58"
        Me.SwLabel58.Size = New System.Drawing.Size(130, 24)
        Me.SwLabel58.TabIndex = 10
        Me.SwLabel58.Text = "Signature on File:"
        Me.SwLabel58.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel58.ZControlId = 0
        '
        'dtpSignatureOnFile
        '
        Me.dtpSignatureOnFile.Checked = False
        Me.dtpSignatureOnFile.Location = New System.Drawing.Point(443, 77)
        Me.dtpSignatureOnFile.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpSignatureOnFile.Name = "dtpSignatureOnFile"
        Me.dtpSignatureOnFile.ShowCheckBox = True
        Me.dtpSignatureOnFile.Size = New System.Drawing.Size(245, 24)
        Me.dtpSignatureOnFile.TabIndex = 11
        Me.dtpSignatureOnFile.ZColumnName = "insur_signature_dt"
        Me.dtpSignatureOnFile.ZControlId = 0
        Me.dtpSignatureOnFile.ZIsKey = False
        Me.dtpSignatureOnFile.ZTableName = Nothing
        '
        'txtPriorAuth
        '
        Me.txtPriorAuth.EnableSpellChecking = False
        Me.txtPriorAuth.Location = New System.Drawing.Point(137, 77)
        Me.txtPriorAuth.MaxLength = 20
        Me.txtPriorAuth.Name = "txtPriorAuth"
        Me.txtPriorAuth.Size = New System.Drawing.Size(142, 24)
        Me.txtPriorAuth.TabIndex = 5
        Me.txtPriorAuth.Z_Val_FieldReference = Nothing
        Me.txtPriorAuth.Z_Val_MaskEdit = ""
        Me.txtPriorAuth.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.Standard
        Me.txtPriorAuth.Z_Val_Required = False
        Me.txtPriorAuth.Z_Val_ShowErrorIcon = False
        Me.txtPriorAuth.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.NoEvaluation
        Me.txtPriorAuth.Z_Val_ValidText = Nothing
        Me.txtPriorAuth.ZColumnName = "insur_prior_auth"
        Me.txtPriorAuth.ZControlId = 0
        Me.txtPriorAuth.ZDataType = Nothing
        Me.txtPriorAuth.ZIsKey = False
        Me.txtPriorAuth.ZNotesMiscKey = False
        Me.txtPriorAuth.ZScreenPartId = 0
        Me.txtPriorAuth.ZTableName = Nothing
        '
        'SwLabel57
        '
        Me.SwLabel57.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel57.Location = New System.Drawing.Point(7, 77)
        Me.SwLabel57.Name = "SwLabel57"
        Me.SwLabel57.Size = New System.Drawing.Size(85, 24)
        Me.SwLabel57.TabIndex = 4
        Me.SwLabel57.Text = "Prior Auth:"
        Me.SwLabel57.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel57.ZControlId = 0
        '
        'cbReleaseSignature
        '
        Me.cbReleaseSignature.BackColor = System.Drawing.Color.Transparent
        Me.cbReleaseSignature.Location = New System.Drawing.Point(319, 107)
        Me.cbReleaseSignature.Name = "cbReleaseSignature"
        Me.cbReleaseSignature.Size = New System.Drawing.Size(245, 25)
        Me.cbReleaseSignature.TabIndex = 13
        Me.cbReleaseSignature.Text = "Release of Funds Signature"
        Me.cbReleaseSignature.UseVisualStyleBackColor = False
        Me.cbReleaseSignature.ZCheckedColor = CType(0, Byte)
        Me.cbReleaseSignature.ZColumnName = "insur_release_funds"
        Me.cbReleaseSignature.ZControlId = 0
        Me.cbReleaseSignature.ZDatabaseValue = Nothing
        Me.cbReleaseSignature.ZIsKey = False
        Me.cbReleaseSignature.ZSaveValue = "Y"
        Me.cbReleaseSignature.ZTableName = Nothing
        '
        'cbAcceptAssignment
        '
        Me.cbAcceptAssignment.BackColor = System.Drawing.Color.Transparent
        Me.cbAcceptAssignment.Location = New System.Drawing.Point(10, 107)
        Me.cbAcceptAssignment.Name = "cbAcceptAssignment"
        Me.cbAcceptAssignment.Size = New System.Drawing.Size(183, 25)
        Me.cbAcceptAssignment.TabIndex = 12
        Me.cbAcceptAssignment.Text = "Accept Assignment"
        Me.cbAcceptAssignment.UseVisualStyleBackColor = False
        Me.cbAcceptAssignment.ZCheckedColor = CType(0, Byte)
        Me.cbAcceptAssignment.ZColumnName = "insur_accept_assignment"
        Me.cbAcceptAssignment.ZControlId = 0
        Me.cbAcceptAssignment.ZDatabaseValue = Nothing
        Me.cbAcceptAssignment.ZIsKey = False
        Me.cbAcceptAssignment.ZSaveValue = "Y"
        Me.cbAcceptAssignment.ZTableName = Nothing
        '
        'SwLabel55
        '
        Me.SwLabel55.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel55.Location = New System.Drawing.Point(316, 16)
        Me.SwLabel55.Name = "SwLabel55"
        Me.SwLabel55.Size = New System.Drawing.Size(112, 24)
        Me.SwLabel55.TabIndex = 6
        Me.SwLabel55.Text = "Effective Date:"
        Me.SwLabel55.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel55.ZControlId = 0
        '
        'dtpInsEffectiveDt
        '
        Me.dtpInsEffectiveDt.Checked = False
        Me.dtpInsEffectiveDt.Location = New System.Drawing.Point(443, 18)
        Me.dtpInsEffectiveDt.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpInsEffectiveDt.Name = "dtpInsEffectiveDt"
        Me.dtpInsEffectiveDt.ShowCheckBox = True
        Me.dtpInsEffectiveDt.Size = New System.Drawing.Size(245, 24)
        Me.dtpInsEffectiveDt.TabIndex = 7
        Me.dtpInsEffectiveDt.ZColumnName = "insur_effective_dt"
        Me.dtpInsEffectiveDt.ZControlId = 0
        Me.dtpInsEffectiveDt.ZIsKey = False
        Me.dtpInsEffectiveDt.ZTableName = Nothing
        '
        'txtGroupName
        '
        Me.txtGroupName.EnableSpellChecking = False
        Me.txtGroupName.Location = New System.Drawing.Point(443, 47)
        Me.txtGroupName.MaxLength = 40
        Me.txtGroupName.Name = "txtGroupName"
        Me.txtGroupName.Size = New System.Drawing.Size(245, 24)
        Me.txtGroupName.TabIndex = 9
        Me.txtGroupName.Z_Val_FieldReference = Nothing
        Me.txtGroupName.Z_Val_MaskEdit = ""
        Me.txtGroupName.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.Standard
        Me.txtGroupName.Z_Val_Required = False
        Me.txtGroupName.Z_Val_ShowErrorIcon = False
        Me.txtGroupName.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.NoEvaluation
        Me.txtGroupName.Z_Val_ValidText = Nothing
        Me.txtGroupName.ZColumnName = "insur_group_name"
        Me.txtGroupName.ZControlId = 0
        Me.txtGroupName.ZDataType = Nothing
        Me.txtGroupName.ZIsKey = False
        Me.txtGroupName.ZNotesMiscKey = False
        Me.txtGroupName.ZScreenPartId = 0
        Me.txtGroupName.ZTableName = Nothing
        '
        'SwLabel54
        '
        Me.SwLabel54.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel54.Location = New System.Drawing.Point(316, 47)
        Me.SwLabel54.Name = "SwLabel54"
        Me.SwLabel54.Size = New System.Drawing.Size(102, 24)
        Me.SwLabel54.TabIndex = 8
        Me.SwLabel54.Text = "Group Name:"
        Me.SwLabel54.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel54.ZControlId = 0
        '
        'txtGroupNo
        '
        Me.txtGroupNo.EnableSpellChecking = False
        Me.txtGroupNo.Location = New System.Drawing.Point(137, 47)
        Me.txtGroupNo.MaxLength = 15
        Me.txtGroupNo.Name = "txtGroupNo"
        Me.txtGroupNo.Size = New System.Drawing.Size(142, 24)
        Me.txtGroupNo.TabIndex = 3
        Me.txtGroupNo.Z_Val_FieldReference = Nothing
        Me.txtGroupNo.Z_Val_MaskEdit = ""
        Me.txtGroupNo.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.Standard
        Me.txtGroupNo.Z_Val_Required = False
        Me.txtGroupNo.Z_Val_ShowErrorIcon = False
        Me.txtGroupNo.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.NoEvaluation
        Me.txtGroupNo.Z_Val_ValidText = Nothing
        Me.txtGroupNo.ZColumnName = "insur_group_no"
        Me.txtGroupNo.ZControlId = 0
        Me.txtGroupNo.ZDataType = Nothing
        Me.txtGroupNo.ZIsKey = False
        Me.txtGroupNo.ZNotesMiscKey = False
        Me.txtGroupNo.ZScreenPartId = 0
        Me.txtGroupNo.ZTableName = Nothing
        '
        'SwLabel52
        '
        Me.SwLabel52.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel52.Location = New System.Drawing.Point(7, 47)
        Me.SwLabel52.Name = "SwLabel52"
        Me.SwLabel52.Size = New System.Drawing.Size(72, 24)
        Me.SwLabel52.TabIndex = 2
        Me.SwLabel52.Text = "Group #:"
        Me.SwLabel52.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel52.ZControlId = 0
        '
        'SwLabel53
        '
        Me.SwLabel53.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel53.Location = New System.Drawing.Point(7, 16)
        Me.SwLabel53.Name = "SwLabel53"
        Me.SwLabel53.Size = New System.Drawing.Size(85, 24)
        Me.SwLabel53.TabIndex = 0
        Me.SwLabel53.Text = "Policy #:"
        Me.SwLabel53.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel53.ZControlId = 0
        '
        'txtPolicy
        '
        Me.txtPolicy.EnableSpellChecking = False
        Me.txtPolicy.Location = New System.Drawing.Point(137, 16)
        Me.txtPolicy.MaxLength = 15
        Me.txtPolicy.Name = "txtPolicy"
        Me.txtPolicy.Size = New System.Drawing.Size(142, 24)
        Me.txtPolicy.TabIndex = 1
        Me.txtPolicy.Z_Val_FieldReference = Nothing
        Me.txtPolicy.Z_Val_MaskEdit = ""
        Me.txtPolicy.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.Standard
        Me.txtPolicy.Z_Val_Required = False
        Me.txtPolicy.Z_Val_ShowErrorIcon = False
        Me.txtPolicy.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.NoEvaluation
        Me.txtPolicy.Z_Val_ValidText = Nothing
        Me.txtPolicy.ZColumnName = "insur_policy_no"
        Me.txtPolicy.ZControlId = 0
        Me.txtPolicy.ZDataType = Nothing
        Me.txtPolicy.ZIsKey = False
        Me.txtPolicy.ZNotesMiscKey = False
        Me.txtPolicy.ZScreenPartId = 0
        Me.txtPolicy.ZTableName = Nothing
        '
        'GuarantorsEdit
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 17)
        Me.ClientSize = New System.Drawing.Size(784, 521)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.txtGuarantorId)
        Me.Name = "GuarantorsEdit"
        Me.Text = "Referrals & Contacts Edit"
        Me.ZScreenId = 514
        Me.ZTableName = "guarantor"
        Me.Controls.SetChildIndex(Me.pnlStandard, 0)
        Me.Controls.SetChildIndex(Me.txtGuarantorId, 0)
        Me.Controls.SetChildIndex(Me.TabControl1, 0)
        Me.pnlStandard.ResumeLayout(False)
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFirstName As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel2 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel3 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel4 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel6 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel5 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents cmbState As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents txtGuarantorId As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtAddress1 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtPhone1 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtPhone2 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtAddress2 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtCity As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtZip As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents lblLastName As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtFirstName As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtLastName As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents lblZip As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents lblState As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtEmail As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel8 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwCheckBox1 As Melralin.Solutions.swWindowControls.swCheckBox
    Friend WithEvents SwLabel12 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents rbMale As Melralin.Solutions.swWindowControls.swRadioButton
    Friend WithEvents rbFemale As Melralin.Solutions.swWindowControls.swRadioButton
    Friend WithEvents txtDateOfBirth As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel11 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents TabControl1 As Melralin.Solutions.swWindowControls.swTabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents SwLabel1 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents cmbAutoPlace As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents txtCopay As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel61 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel60 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents dtpInsThruDt As Melralin.Solutions.swWindowControls.swDateTimePicker
    Friend WithEvents txtClaimNo As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel59 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel58 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents dtpSignatureOnFile As Melralin.Solutions.swWindowControls.swDateTimePicker
    Friend WithEvents txtPriorAuth As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel57 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents cbReleaseSignature As Melralin.Solutions.swWindowControls.swCheckBox
    Friend WithEvents cbAcceptAssignment As Melralin.Solutions.swWindowControls.swCheckBox
    Friend WithEvents SwLabel55 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents dtpInsEffectiveDt As Melralin.Solutions.swWindowControls.swDateTimePicker
    Friend WithEvents txtGroupName As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel54 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtGroupNo As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel52 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel53 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtPolicy As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage

End Class
