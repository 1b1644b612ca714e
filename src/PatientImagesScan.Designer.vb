Partial Class PatientImagesScan
    Inherits Melralin.Solutions.swfrmStandard.swfrmStandard

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
    Friend WithEvents cbDuplexScanning As Melralin.Solutions.swWindowControls.swCheckBox
    Friend WithEvents Panel4 As Melralin.Solutions.swWindowControls.swPanel
    Friend WithEvents SwPanel1 As Melralin.Solutions.swWindowControls.swPanel
    Friend WithEvents SwPanel2 As Melralin.Solutions.swWindowControls.swPanel
    Friend WithEvents rbEasyScan As Melralin.Solutions.swWindowControls.swRadioButton
    Friend WithEvents rbAdvancedScan As Melralin.Solutions.swWindowControls.swRadioButton
    Friend WithEvents rbQualityLow As Melralin.Solutions.swWindowControls.swRadioButton
    Friend WithEvents rbQualityHigh As Melralin.Solutions.swWindowControls.swRadioButton
    Friend WithEvents rbQualityMed As Melralin.Solutions.swWindowControls.swRadioButton
    Friend WithEvents rbColorHigh As Melralin.Solutions.swWindowControls.swRadioButton
    Friend WithEvents pbStartScan As Melralin.Solutions.swWindowControls.swButtonGeneric
    Friend WithEvents rbColorLow As Melralin.Solutions.swWindowControls.swRadioButton
    Friend WithEvents rbColorBlackWhiteGreyTones As Melralin.Solutions.swWindowControls.swRadioButton
    Friend WithEvents rbColorBlackWhite As Melralin.Solutions.swWindowControls.swRadioButton
    Friend WithEvents txtDescription As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents cbDisplayOnSummary As Melralin.Solutions.swWindowControls.swCheckBox
    Friend WithEvents cmbImageTypeId As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents SwLabel5 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel4 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel6 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel3 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel7 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents cbProblemResolution As Melralin.Solutions.swWindowControls.swCheckBox
    Friend WithEvents pbGetActions As Melralin.Solutions.swWindowControls.swButtonGeneric
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel4 = New Melralin.Solutions.swWindowControls.swPanel()
        Me.rbEasyScan = New Melralin.Solutions.swWindowControls.swRadioButton()
        Me.rbAdvancedScan = New Melralin.Solutions.swWindowControls.swRadioButton()
        Me.SwPanel1 = New Melralin.Solutions.swWindowControls.swPanel()
        Me.rbQualityLow = New Melralin.Solutions.swWindowControls.swRadioButton()
        Me.rbQualityHigh = New Melralin.Solutions.swWindowControls.swRadioButton()
        Me.rbQualityMed = New Melralin.Solutions.swWindowControls.swRadioButton()
        Me.SwPanel2 = New Melralin.Solutions.swWindowControls.swPanel()
        Me.rbColorBlackWhite = New Melralin.Solutions.swWindowControls.swRadioButton()
        Me.rbColorBlackWhiteGreyTones = New Melralin.Solutions.swWindowControls.swRadioButton()
        Me.rbColorHigh = New Melralin.Solutions.swWindowControls.swRadioButton()
        Me.rbColorLow = New Melralin.Solutions.swWindowControls.swRadioButton()
        Me.pbStartScan = New Melralin.Solutions.swWindowControls.swButtonGeneric()
        Me.txtDescription = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.cbDisplayOnSummary = New Melralin.Solutions.swWindowControls.swCheckBox()
        Me.cmbImageTypeId = New Melralin.Solutions.swWindowControls.swComboBox()
        Me.SwLabel5 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwLabel4 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwLabel6 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwLabel3 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwLabel7 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.cbProblemResolution = New Melralin.Solutions.swWindowControls.swCheckBox()
        Me.pbGetActions = New Melralin.Solutions.swWindowControls.swButtonGeneric()
        Me.cbDuplexScanning = New Melralin.Solutions.swWindowControls.swCheckBox()
        Me.pnlStandard.SuspendLayout()
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.SwPanel1.SuspendLayout()
        Me.SwPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlStandard
        '
        Me.pnlStandard.Controls.Add(Me.pbGetActions)
        Me.pnlStandard.Controls.Add(Me.pbStartScan)
        Me.pnlStandard.Size = New System.Drawing.Size(80, 544)
        Me.pnlStandard.Controls.SetChildIndex(Me.swButtonClose, 0)
        Me.pnlStandard.Controls.SetChildIndex(Me.pbStartScan, 0)
        Me.pnlStandard.Controls.SetChildIndex(Me.pbGetActions, 0)
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Controls.Add(Me.rbEasyScan)
        Me.Panel4.Controls.Add(Me.rbAdvancedScan)
        Me.Panel4.Location = New System.Drawing.Point(200, 144)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(392, 96)
        Me.Panel4.TabIndex = 128
        Me.Panel4.ZColumnName = ""
        Me.Panel4.ZPanelType = 1
        '
        'rbEasyScan
        '
        Me.rbEasyScan.BackColor = System.Drawing.Color.Transparent
        Me.rbEasyScan.Location = New System.Drawing.Point(0, 0)
        Me.rbEasyScan.Name = "rbEasyScan"
        Me.rbEasyScan.Size = New System.Drawing.Size(384, 40)
        Me.rbEasyScan.TabIndex = 0
        Me.rbEasyScan.Text = "Easy Scanning: The settings configured on this screen will be used to control the" & _
        " scanner"
        Me.rbEasyScan.UseVisualStyleBackColor = False
        Me.rbEasyScan.ZCheckedColor = Nothing
        Me.rbEasyScan.ZColumnName = ""
        Me.rbEasyScan.ZControlId = 0
        Me.rbEasyScan.ZDatabaseValue = Nothing
        Me.rbEasyScan.ZFamily = Melralin.Solutions.swWindowControls.swRadioButton.swRadioButtonFamilies.PaymentDetail1
        Me.rbEasyScan.ZIsKey = False
        Me.rbEasyScan.ZSaveValue = Nothing
        Me.rbEasyScan.ZTableName = Nothing
        '
        'rbAdvancedScan
        '
        Me.rbAdvancedScan.BackColor = System.Drawing.Color.Transparent
        Me.rbAdvancedScan.Location = New System.Drawing.Point(0, 48)
        Me.rbAdvancedScan.Name = "rbAdvancedScan"
        Me.rbAdvancedScan.Size = New System.Drawing.Size(384, 40)
        Me.rbAdvancedScan.TabIndex = 1
        Me.rbAdvancedScan.Text = "Advanced Scanning: The scanner will present its own screen to allow detailed cust" & _
        "om settings"
        Me.rbAdvancedScan.UseVisualStyleBackColor = False
        Me.rbAdvancedScan.ZCheckedColor = Nothing
        Me.rbAdvancedScan.ZColumnName = "tencerreg"
        Me.rbAdvancedScan.ZControlId = 0
        Me.rbAdvancedScan.ZDatabaseValue = Nothing
        Me.rbAdvancedScan.ZFamily = Melralin.Solutions.swWindowControls.swRadioButton.swRadioButtonFamilies.PatientBillingDetail2
        Me.rbAdvancedScan.ZIsKey = False
        Me.rbAdvancedScan.ZSaveValue = Nothing
        Me.rbAdvancedScan.ZTableName = Nothing
        '
        'SwPanel1
        '
        Me.SwPanel1.BackColor = System.Drawing.Color.Transparent
        Me.SwPanel1.Controls.Add(Me.rbQualityLow)
        Me.SwPanel1.Controls.Add(Me.rbQualityHigh)
        Me.SwPanel1.Controls.Add(Me.rbQualityMed)
        Me.SwPanel1.Location = New System.Drawing.Point(200, 248)
        Me.SwPanel1.Name = "SwPanel1"
        Me.SwPanel1.Size = New System.Drawing.Size(368, 88)
        Me.SwPanel1.TabIndex = 129
        Me.SwPanel1.ZColumnName = ""
        Me.SwPanel1.ZPanelType = 1
        '
        'rbQualityLow
        '
        Me.rbQualityLow.BackColor = System.Drawing.Color.Transparent
        Me.rbQualityLow.Location = New System.Drawing.Point(0, 0)
        Me.rbQualityLow.Name = "rbQualityLow"
        Me.rbQualityLow.Size = New System.Drawing.Size(120, 24)
        Me.rbQualityLow.TabIndex = 0
        Me.rbQualityLow.Text = "Low (100 dpi)"
        Me.rbQualityLow.UseVisualStyleBackColor = False
        Me.rbQualityLow.ZCheckedColor = Nothing
        Me.rbQualityLow.ZColumnName = "tencerreg"
        Me.rbQualityLow.ZControlId = 0
        Me.rbQualityLow.ZDatabaseValue = Nothing
        Me.rbQualityLow.ZFamily = Melralin.Solutions.swWindowControls.swRadioButton.swRadioButtonFamilies.PaymentDetail1
        Me.rbQualityLow.ZIsKey = False
        Me.rbQualityLow.ZSaveValue = Nothing
        Me.rbQualityLow.ZTableName = Nothing
        '
        'rbQualityHigh
        '
        Me.rbQualityHigh.BackColor = System.Drawing.Color.Transparent
        Me.rbQualityHigh.Location = New System.Drawing.Point(0, 64)
        Me.rbQualityHigh.Name = "rbQualityHigh"
        Me.rbQualityHigh.Size = New System.Drawing.Size(232, 24)
        Me.rbQualityHigh.TabIndex = 2
        Me.rbQualityHigh.Text = "High (300 dpi) largest file size"
        Me.rbQualityHigh.UseVisualStyleBackColor = False
        Me.rbQualityHigh.ZCheckedColor = Nothing
        Me.rbQualityHigh.ZColumnName = "tencerreg"
        Me.rbQualityHigh.ZControlId = 0
        Me.rbQualityHigh.ZDatabaseValue = Nothing
        Me.rbQualityHigh.ZFamily = Melralin.Solutions.swWindowControls.swRadioButton.swRadioButtonFamilies.PatientBillingDetail2
        Me.rbQualityHigh.ZIsKey = False
        Me.rbQualityHigh.ZSaveValue = Nothing
        Me.rbQualityHigh.ZTableName = Nothing
        '
        'rbQualityMed
        '
        Me.rbQualityMed.BackColor = System.Drawing.Color.Transparent
        Me.rbQualityMed.Location = New System.Drawing.Point(0, 32)
        Me.rbQualityMed.Name = "rbQualityMed"
        Me.rbQualityMed.Size = New System.Drawing.Size(120, 24)
        Me.rbQualityMed.TabIndex = 1
        Me.rbQualityMed.Text = "Med (200 dpi)"
        Me.rbQualityMed.UseVisualStyleBackColor = False
        Me.rbQualityMed.ZCheckedColor = Nothing
        Me.rbQualityMed.ZColumnName = "tencerreg"
        Me.rbQualityMed.ZControlId = 0
        Me.rbQualityMed.ZDatabaseValue = Nothing
        Me.rbQualityMed.ZFamily = Melralin.Solutions.swWindowControls.swRadioButton.swRadioButtonFamilies.PatientBillingDetail2
        Me.rbQualityMed.ZIsKey = False
        Me.rbQualityMed.ZSaveValue = Nothing
        Me.rbQualityMed.ZTableName = Nothing
        '
        'SwPanel2
        '
        Me.SwPanel2.BackColor = System.Drawing.Color.Transparent
        Me.SwPanel2.Controls.Add(Me.rbColorBlackWhite)
        Me.SwPanel2.Controls.Add(Me.rbColorBlackWhiteGreyTones)
        Me.SwPanel2.Controls.Add(Me.rbColorHigh)
        Me.SwPanel2.Controls.Add(Me.rbColorLow)
        Me.SwPanel2.Location = New System.Drawing.Point(200, 352)
        Me.SwPanel2.Name = "SwPanel2"
        Me.SwPanel2.Size = New System.Drawing.Size(224, 120)
        Me.SwPanel2.TabIndex = 130
        Me.SwPanel2.ZColumnName = ""
        Me.SwPanel2.ZPanelType = 1
        '
        'rbColorBlackWhite
        '
        Me.rbColorBlackWhite.BackColor = System.Drawing.Color.Transparent
        Me.rbColorBlackWhite.Location = New System.Drawing.Point(0, 0)
        Me.rbColorBlackWhite.Name = "rbColorBlackWhite"
        Me.rbColorBlackWhite.Size = New System.Drawing.Size(200, 24)
        Me.rbColorBlackWhite.TabIndex = 3
        Me.rbColorBlackWhite.Text = "Black && White"
        Me.rbColorBlackWhite.UseVisualStyleBackColor = False
        Me.rbColorBlackWhite.ZCheckedColor = Nothing
        Me.rbColorBlackWhite.ZColumnName = "tencerreg"
        Me.rbColorBlackWhite.ZControlId = 0
        Me.rbColorBlackWhite.ZDatabaseValue = Nothing
        Me.rbColorBlackWhite.ZFamily = Melralin.Solutions.swWindowControls.swRadioButton.swRadioButtonFamilies.PaymentDetail1
        Me.rbColorBlackWhite.ZIsKey = False
        Me.rbColorBlackWhite.ZSaveValue = Nothing
        Me.rbColorBlackWhite.ZTableName = Nothing
        '
        'rbColorBlackWhiteGreyTones
        '
        Me.rbColorBlackWhiteGreyTones.BackColor = System.Drawing.Color.Transparent
        Me.rbColorBlackWhiteGreyTones.Location = New System.Drawing.Point(0, 32)
        Me.rbColorBlackWhiteGreyTones.Name = "rbColorBlackWhiteGreyTones"
        Me.rbColorBlackWhiteGreyTones.Size = New System.Drawing.Size(208, 24)
        Me.rbColorBlackWhiteGreyTones.TabIndex = 0
        Me.rbColorBlackWhiteGreyTones.Text = "Black && White Grey Tones"
        Me.rbColorBlackWhiteGreyTones.UseVisualStyleBackColor = False
        Me.rbColorBlackWhiteGreyTones.ZCheckedColor = Nothing
        Me.rbColorBlackWhiteGreyTones.ZColumnName = "tencerreg"
        Me.rbColorBlackWhiteGreyTones.ZControlId = 0
        Me.rbColorBlackWhiteGreyTones.ZDatabaseValue = Nothing
        Me.rbColorBlackWhiteGreyTones.ZFamily = Melralin.Solutions.swWindowControls.swRadioButton.swRadioButtonFamilies.PaymentDetail1
        Me.rbColorBlackWhiteGreyTones.ZIsKey = False
        Me.rbColorBlackWhiteGreyTones.ZSaveValue = Nothing
        Me.rbColorBlackWhiteGreyTones.ZTableName = Nothing
        '
        'rbColorHigh
        '
        Me.rbColorHigh.BackColor = System.Drawing.Color.Transparent
        Me.rbColorHigh.Location = New System.Drawing.Point(0, 96)
        Me.rbColorHigh.Name = "rbColorHigh"
        Me.rbColorHigh.Size = New System.Drawing.Size(184, 24)
        Me.rbColorHigh.TabIndex = 2
        Me.rbColorHigh.Text = "High Color (largest file size)"
        Me.rbColorHigh.UseVisualStyleBackColor = False
        Me.rbColorHigh.ZCheckedColor = Nothing
        Me.rbColorHigh.ZColumnName = "tencerreg"
        Me.rbColorHigh.ZControlId = 0
        Me.rbColorHigh.ZDatabaseValue = Nothing
        Me.rbColorHigh.ZFamily = Melralin.Solutions.swWindowControls.swRadioButton.swRadioButtonFamilies.PatientBillingDetail2
        Me.rbColorHigh.ZIsKey = False
        Me.rbColorHigh.ZSaveValue = Nothing
        Me.rbColorHigh.ZTableName = Nothing
        '
        'rbColorLow
        '
        Me.rbColorLow.BackColor = System.Drawing.Color.Transparent
        Me.rbColorLow.Location = New System.Drawing.Point(0, 64)
        Me.rbColorLow.Name = "rbColorLow"
        Me.rbColorLow.Size = New System.Drawing.Size(184, 24)
        Me.rbColorLow.TabIndex = 1
        Me.rbColorLow.Text = "Low Color (256 colors)"
        Me.rbColorLow.UseVisualStyleBackColor = False
        Me.rbColorLow.ZCheckedColor = Nothing
        Me.rbColorLow.ZColumnName = "tencerreg"
        Me.rbColorLow.ZControlId = 0
        Me.rbColorLow.ZDatabaseValue = Nothing
        Me.rbColorLow.ZFamily = Melralin.Solutions.swWindowControls.swRadioButton.swRadioButtonFamilies.PatientBillingDetail2
        Me.rbColorLow.ZIsKey = False
        Me.rbColorLow.ZSaveValue = Nothing
        Me.rbColorLow.ZTableName = Nothing
        '
        'pbStartScan
        '
        Me.pbStartScan.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.pbStartScan.Location = New System.Drawing.Point(8, 156)
        Me.pbStartScan.Name = "pbStartScan"
        Me.pbStartScan.Size = New System.Drawing.Size(64, 64)
        Me.pbStartScan.TabIndex = 10
        Me.pbStartScan.Text = "Start Scan"
        Me.pbStartScan.ZControlId = 0
        '
        'txtDescription
        '
        Me.txtDescription.EnableSpellChecking = False
        Me.txtDescription.Location = New System.Drawing.Point(200, 40)
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescription.Size = New System.Drawing.Size(352, 64)
        Me.txtDescription.TabIndex = 135
        Me.txtDescription.Z_Val_FieldReference = Nothing
        Me.txtDescription.Z_Val_MaskEdit = ""
        Me.txtDescription.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtDescription.Z_Val_Required = False
        Me.txtDescription.Z_Val_ShowErrorIcon = False
        Me.txtDescription.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtDescription.Z_Val_ValidText = Nothing
        Me.txtDescription.ZColumnName = "description"
        Me.txtDescription.ZControlId = 0
        Me.txtDescription.ZDataType = ""
        Me.txtDescription.ZIsKey = False
        Me.txtDescription.ZNotesMiscKey = False
        Me.txtDescription.ZScreenPartId = 0
        Me.txtDescription.ZTableName = Nothing
        '
        'cbDisplayOnSummary
        '
        Me.cbDisplayOnSummary.BackColor = System.Drawing.Color.Transparent
        Me.cbDisplayOnSummary.Location = New System.Drawing.Point(200, 112)
        Me.cbDisplayOnSummary.Name = "cbDisplayOnSummary"
        Me.cbDisplayOnSummary.Size = New System.Drawing.Size(304, 24)
        Me.cbDisplayOnSummary.TabIndex = 139
        Me.cbDisplayOnSummary.Text = "Display image on Summary window"
        Me.cbDisplayOnSummary.UseVisualStyleBackColor = False
        Me.cbDisplayOnSummary.ZCheckedColor = Nothing
        Me.cbDisplayOnSummary.ZColumnName = "display_on_summary"
        Me.cbDisplayOnSummary.ZControlId = 0
        Me.cbDisplayOnSummary.ZDatabaseValue = Nothing
        Me.cbDisplayOnSummary.ZIsKey = False
        Me.cbDisplayOnSummary.ZSaveValue = "Y"
        Me.cbDisplayOnSummary.ZTableName = Nothing
        '
        'cmbImageTypeId
        '
        Me.cmbImageTypeId.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbImageTypeId.Location = New System.Drawing.Point(200, 8)
        Me.cmbImageTypeId.Name = "cmbImageTypeId"
        Me.cmbImageTypeId.Size = New System.Drawing.Size(352, 26)
        Me.cmbImageTypeId.TabIndex = 138
        Me.cmbImageTypeId.ZColumnName = "image_type_id"
        Me.cmbImageTypeId.ZComboBoxId = Melralin.Solutions.swWindowControls.swComboBox.swComboBoxes.Patient_ImageType
        Me.cmbImageTypeId.ZControlId = 0
        Me.cmbImageTypeId.ZDataType = ""
        Me.cmbImageTypeId.ZIsKey = False
        Me.cmbImageTypeId.ZTableName = Nothing
        '
        'SwLabel5
        '
        Me.SwLabel5.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel5.Location = New System.Drawing.Point(88, 8)
        Me.SwLabel5.Name = "SwLabel5"
        Me.SwLabel5.Size = New System.Drawing.Size(100, 23)
        Me.SwLabel5.TabIndex = 137
        Me.SwLabel5.Text = "Type:"
        Me.SwLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel5.ZControlId = 0
        '
        'SwLabel4
        '
        Me.SwLabel4.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel4.Location = New System.Drawing.Point(88, 48)
        Me.SwLabel4.Name = "SwLabel4"
        Me.SwLabel4.Size = New System.Drawing.Size(100, 23)
        Me.SwLabel4.TabIndex = 140
        Me.SwLabel4.Text = "Description:"
        Me.SwLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel4.ZControlId = 0
        '
        'SwLabel6
        '
        Me.SwLabel6.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel6.Location = New System.Drawing.Point(88, 152)
        Me.SwLabel6.Name = "SwLabel6"
        Me.SwLabel6.Size = New System.Drawing.Size(100, 23)
        Me.SwLabel6.TabIndex = 141
        Me.SwLabel6.Text = "Scan Type:"
        Me.SwLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel6.ZControlId = 0
        '
        'SwLabel3
        '
        Me.SwLabel3.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel3.Location = New System.Drawing.Point(88, 248)
        Me.SwLabel3.Name = "SwLabel3"
        Me.SwLabel3.Size = New System.Drawing.Size(100, 23)
        Me.SwLabel3.TabIndex = 142
        Me.SwLabel3.Text = "Quality:"
        Me.SwLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel3.ZControlId = 0
        '
        'SwLabel7
        '
        Me.SwLabel7.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel7.Location = New System.Drawing.Point(88, 352)
        Me.SwLabel7.Name = "SwLabel7"
        Me.SwLabel7.Size = New System.Drawing.Size(100, 23)
        Me.SwLabel7.TabIndex = 143
        Me.SwLabel7.Text = "Color:"
        Me.SwLabel7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel7.ZControlId = 0
        '
        'cbProblemResolution
        '
        Me.cbProblemResolution.BackColor = System.Drawing.Color.Transparent
        Me.cbProblemResolution.Location = New System.Drawing.Point(88, 504)
        Me.cbProblemResolution.Name = "cbProblemResolution"
        Me.cbProblemResolution.Size = New System.Drawing.Size(544, 24)
        Me.cbProblemResolution.TabIndex = 144
        Me.cbProblemResolution.Text = "Problem Resolution - Only click if advised by technical support"
        Me.cbProblemResolution.UseVisualStyleBackColor = False
        Me.cbProblemResolution.ZCheckedColor = Nothing
        Me.cbProblemResolution.ZColumnName = "display_on_summary"
        Me.cbProblemResolution.ZControlId = 0
        Me.cbProblemResolution.ZDatabaseValue = Nothing
        Me.cbProblemResolution.ZIsKey = False
        Me.cbProblemResolution.ZSaveValue = "Y"
        Me.cbProblemResolution.ZTableName = Nothing
        '
        'pbGetActions
        '
        Me.pbGetActions.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.pbGetActions.Location = New System.Drawing.Point(8, 464)
        Me.pbGetActions.Name = "pbGetActions"
        Me.pbGetActions.Size = New System.Drawing.Size(64, 64)
        Me.pbGetActions.TabIndex = 11
        Me.pbGetActions.Text = "Get Actions"
        Me.pbGetActions.ZControlId = 0
        '
        'cbDuplexScanning
        '
        Me.cbDuplexScanning.BackColor = System.Drawing.Color.Transparent
        Me.cbDuplexScanning.Location = New System.Drawing.Point(88, 474)
        Me.cbDuplexScanning.Name = "cbDuplexScanning"
        Me.cbDuplexScanning.Size = New System.Drawing.Size(544, 24)
        Me.cbDuplexScanning.TabIndex = 145
        Me.cbDuplexScanning.Text = "Enable 2 sided scanning (Scanner must support this option on feeder)"
        Me.cbDuplexScanning.UseVisualStyleBackColor = False
        Me.cbDuplexScanning.ZCheckedColor = Nothing
        Me.cbDuplexScanning.ZColumnName = ""
        Me.cbDuplexScanning.ZControlId = 0
        Me.cbDuplexScanning.ZDatabaseValue = Nothing
        Me.cbDuplexScanning.ZIsKey = False
        Me.cbDuplexScanning.ZSaveValue = "Y"
        Me.cbDuplexScanning.ZTableName = Nothing
        '
        'PatientImagesScan
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 17)
        Me.ClientSize = New System.Drawing.Size(642, 544)
        Me.Controls.Add(Me.cbDuplexScanning)
        Me.Controls.Add(Me.cbProblemResolution)
        Me.Controls.Add(Me.SwLabel7)
        Me.Controls.Add(Me.SwLabel3)
        Me.Controls.Add(Me.SwLabel6)
        Me.Controls.Add(Me.SwLabel4)
        Me.Controls.Add(Me.cbDisplayOnSummary)
        Me.Controls.Add(Me.cmbImageTypeId)
        Me.Controls.Add(Me.SwLabel5)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.SwPanel2)
        Me.Controls.Add(Me.SwPanel1)
        Me.Controls.Add(Me.Panel4)
        Me.Name = "PatientImagesScan"
        Me.Text = "Scanner Settings"
        Me.Controls.SetChildIndex(Me.pnlStandard, 0)
        Me.Controls.SetChildIndex(Me.Panel4, 0)
        Me.Controls.SetChildIndex(Me.SwPanel1, 0)
        Me.Controls.SetChildIndex(Me.SwPanel2, 0)
        Me.Controls.SetChildIndex(Me.txtDescription, 0)
        Me.Controls.SetChildIndex(Me.SwLabel5, 0)
        Me.Controls.SetChildIndex(Me.cmbImageTypeId, 0)
        Me.Controls.SetChildIndex(Me.cbDisplayOnSummary, 0)
        Me.Controls.SetChildIndex(Me.SwLabel4, 0)
        Me.Controls.SetChildIndex(Me.SwLabel6, 0)
        Me.Controls.SetChildIndex(Me.SwLabel3, 0)
        Me.Controls.SetChildIndex(Me.SwLabel7, 0)
        Me.Controls.SetChildIndex(Me.cbProblemResolution, 0)
        Me.Controls.SetChildIndex(Me.cbDuplexScanning, 0)
        Me.pnlStandard.ResumeLayout(False)
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.SwPanel1.ResumeLayout(False)
        Me.SwPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
