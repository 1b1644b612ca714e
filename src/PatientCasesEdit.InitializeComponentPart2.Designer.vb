Partial Class PatientCasesEdit
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PatientCasesEdit))
        '
        'dtpStartVisitCount
        '
        Me.dtpStartVisitCount.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpStartVisitCount.Name = "dtpStartVisitCount"
        Me.dtpStartVisitCount.ShowCheckBox = True
        Me.dtpStartVisitCount.Size = New System.Drawing.Size(282, 24)
        Me.dtpStartVisitCount.TabIndex = 2
        Me.dtpStartVisitCount.ZColumnName = "visit_count_start_dt"
        Me.dtpStartVisitCount.ZControlId = 0
        Me.dtpStartVisitCount.ZIsKey = False
        Me.dtpStartVisitCount.ZTableName = Nothing
        '
        'SwLabel46
        '
        Me.SwLabel46.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel46.Location = New System.Drawing.Point(193, 36)
        Me.SwLabel46.Name = "SwLabel46"
        Me.SwLabel46.Size = New System.Drawing.Size(152, 23)
        Me.SwLabel46.TabIndex = 37
        Me.SwLabel46.Text = "Start Visit Count On:"
        Me.SwLabel46.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel46.ZControlId = 0
        '
        'SwCheckBox7
        '
        Me.SwCheckBox7.BackColor = System.Drawing.Color.Transparent
        Me.SwCheckBox7.Location = New System.Drawing.Point(8, 360)
        Me.SwCheckBox7.Name = "SwCheckBox7"
        Me.SwCheckBox7.Size = New System.Drawing.Size(592, 25)
        Me.SwCheckBox7.TabIndex = 18
        Me.SwCheckBox7.Text = "Print Referred By on notes"
        Me.SwCheckBox7.UseVisualStyleBackColor = False
        Me.SwCheckBox7.ZCheckedColor = 0
        Me.SwCheckBox7.ZColumnName = "print_referred_by"
        Me.SwCheckBox7.ZControlId = 0
        Me.SwCheckBox7.ZDatabaseValue = Nothing
        Me.SwCheckBox7.ZIsKey = False
        Me.SwCheckBox7.ZSaveValue = "Y"
        Me.SwCheckBox7.ZTableName = Nothing
        '
        'SwLabel41
        '
        Me.SwLabel41.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel41.Location = New System.Drawing.Point(344, 287)
        Me.SwLabel41.Name = "SwLabel41"
        Me.SwLabel41.Size = New System.Drawing.Size(40, 24)
        Me.SwLabel41.TabIndex = 31
        Me.SwLabel41.Text = "To:"
        Me.SwLabel41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel41.ZControlId = 0
        '
        'SwTextBox15
        '
        Me.SwTextBox15.EnableSpellChecking = False
        Me.SwTextBox15.Location = New System.Drawing.Point(408, 287)
        Me.SwTextBox15.MaxLength = 40
        Me.SwTextBox15.Name = "SwTextBox15"
        Me.SwTextBox15.Size = New System.Drawing.Size(208, 24)
        Me.SwTextBox15.TabIndex = 16
        Me.SwTextBox15.Z_Val_FieldReference = Nothing
        Me.SwTextBox15.Z_Val_MaskEdit = ""
        Me.SwTextBox15.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.SwTextBox15.Z_Val_Required = False
        Me.SwTextBox15.Z_Val_ShowErrorIcon = False
        Me.SwTextBox15.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.SwTextBox15.Z_Val_ValidText = Nothing
        Me.SwTextBox15.ZColumnName = "transition_to"
        Me.SwTextBox15.ZControlId = 0
        Me.SwTextBox15.ZDataType = Nothing
        Me.SwTextBox15.ZIsKey = False
        Me.SwTextBox15.ZNotesMiscKey = False
        Me.SwTextBox15.ZScreenPartId = 0
        Me.SwTextBox15.ZTableName = Nothing
        '
        'cmbTransitionedOut
        '
        Me.cmbTransitionedOut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTransitionedOut.Location = New System.Drawing.Point(120, 287)
        Me.cmbTransitionedOut.Name = "cmbTransitionedOut"
        Me.cmbTransitionedOut.Size = New System.Drawing.Size(216, 26)
        Me.cmbTransitionedOut.TabIndex = 15
        Me.cmbTransitionedOut.ZColumnName = "transition_out"
        Me.cmbTransitionedOut.ZComboBoxId = -51
        Me.cmbTransitionedOut.ZControlId = 0
        Me.cmbTransitionedOut.ZDataType = Nothing
        Me.cmbTransitionedOut.ZIsKey = False
        Me.cmbTransitionedOut.ZTableName = Nothing
        '
        'cmbTransitionedIn
        '
        Me.cmbTransitionedIn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTransitionedIn.Location = New System.Drawing.Point(120, 255)
        Me.cmbTransitionedIn.Name = "cmbTransitionedIn"
        Me.cmbTransitionedIn.Size = New System.Drawing.Size(216, 26)
        Me.cmbTransitionedIn.TabIndex = 13
        Me.cmbTransitionedIn.ZColumnName = "transition_in"
        Me.cmbTransitionedIn.ZComboBoxId = -50
        Me.cmbTransitionedIn.ZControlId = 0
        Me.cmbTransitionedIn.ZDataType = Nothing
        Me.cmbTransitionedIn.ZIsKey = False
        Me.cmbTransitionedIn.ZTableName = Nothing
        '
        'SwLabel39
        '
        Me.SwLabel39.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel39.Location = New System.Drawing.Point(0, 287)
        Me.SwLabel39.Name = "SwLabel39"
        Me.SwLabel39.Size = New System.Drawing.Size(128, 23)
        Me.SwLabel39.TabIndex = 29
        Me.SwLabel39.Text = "Transitioned Out:"
        Me.SwLabel39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel39.ZControlId = 0
        '
        'SwLabel38
        '
        Me.SwLabel38.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel38.Location = New System.Drawing.Point(0, 255)
        Me.SwLabel38.Name = "SwLabel38"
        Me.SwLabel38.Size = New System.Drawing.Size(112, 23)
        Me.SwLabel38.TabIndex = 25
        Me.SwLabel38.Text = "Transitioned In:"
        Me.SwLabel38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel38.ZControlId = 0
        '
        'SwTextBox1
        '
        Me.SwTextBox1.EnableSpellChecking = False
        Me.SwTextBox1.Location = New System.Drawing.Point(120, 391)
        Me.SwTextBox1.MaxLength = 40
        Me.SwTextBox1.Name = "SwTextBox1"
        Me.SwTextBox1.Size = New System.Drawing.Size(208, 24)
        Me.SwTextBox1.TabIndex = 19
        Me.SwTextBox1.Z_Val_FieldReference = Nothing
        Me.SwTextBox1.Z_Val_MaskEdit = ""
        Me.SwTextBox1.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.SwTextBox1.Z_Val_Required = False
        Me.SwTextBox1.Z_Val_ShowErrorIcon = False
        Me.SwTextBox1.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.SwTextBox1.Z_Val_ValidText = Nothing
        Me.SwTextBox1.ZColumnName = "insur_name"
        Me.SwTextBox1.ZControlId = 0
        Me.SwTextBox1.ZDataType = Nothing
        Me.SwTextBox1.ZIsKey = False
        Me.SwTextBox1.ZNotesMiscKey = False
        Me.SwTextBox1.ZScreenPartId = 0
        Me.SwTextBox1.ZTableName = Nothing
        '
        'SwLabel16
        '
        Me.SwLabel16.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel16.Location = New System.Drawing.Point(0, 391)
        Me.SwLabel16.Name = "SwLabel16"
        Me.SwLabel16.Size = New System.Drawing.Size(112, 24)
        Me.SwLabel16.TabIndex = 18
        Me.SwLabel16.Text = "Insured Name:"
        Me.SwLabel16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel16.ZControlId = 0
        '
        'txtStartVisitCountAt
        '
        Me.txtStartVisitCountAt.EnableSpellChecking = False
        Me.txtStartVisitCountAt.Location = New System.Drawing.Point(552, 225)
        Me.txtStartVisitCountAt.MaxLength = 3
        Me.txtStartVisitCountAt.Name = "txtStartVisitCountAt"
        Me.txtStartVisitCountAt.Size = New System.Drawing.Size(64, 24)
        Me.txtStartVisitCountAt.TabIndex = 12
        Me.txtStartVisitCountAt.Z_Val_FieldReference = Nothing
        Me.txtStartVisitCountAt.Z_Val_MaskEdit = ""
        Me.txtStartVisitCountAt.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtStartVisitCountAt.Z_Val_Required = False
        Me.txtStartVisitCountAt.Z_Val_ShowErrorIcon = False
        Me.txtStartVisitCountAt.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.Numeric
        Me.txtStartVisitCountAt.Z_Val_ValidText = "12345678980"
        Me.txtStartVisitCountAt.ZColumnName = "start_visit_count_at"
        Me.txtStartVisitCountAt.ZControlId = 0
        Me.txtStartVisitCountAt.ZDataType = "Number"
        Me.txtStartVisitCountAt.ZIsKey = False
        Me.txtStartVisitCountAt.ZNotesMiscKey = False
        Me.txtStartVisitCountAt.ZScreenPartId = 0
        Me.txtStartVisitCountAt.ZTableName = Nothing
        '
        'lblStartVisitCountAt
        '
        Me.lblStartVisitCountAt.BackColor = System.Drawing.Color.Transparent
        Me.lblStartVisitCountAt.Location = New System.Drawing.Point(400, 225)
        Me.lblStartVisitCountAt.Name = "lblStartVisitCountAt"
        Me.lblStartVisitCountAt.Size = New System.Drawing.Size(144, 23)
        Me.lblStartVisitCountAt.TabIndex = 23
        Me.lblStartVisitCountAt.Text = "Start Visit Count At:"
        Me.lblStartVisitCountAt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStartVisitCountAt.ZControlId = 0
        '
        'SwCheckBox9
        '
        Me.SwCheckBox9.BackColor = System.Drawing.Color.Transparent
        Me.SwCheckBox9.Location = New System.Drawing.Point(8, 314)
        Me.SwCheckBox9.Name = "SwCheckBox9"
        Me.SwCheckBox9.Size = New System.Drawing.Size(592, 40)
        Me.SwCheckBox9.TabIndex = 17
        Me.SwCheckBox9.Text = "Do NOT print SOAP opening sentence about patient being evaluated for care plan (t" & _
            "his is usually clicked for Wellness patients)"
        Me.SwCheckBox9.UseVisualStyleBackColor = False
        Me.SwCheckBox9.ZCheckedColor = 0
        Me.SwCheckBox9.ZColumnName = "hide_soap_opening_sentence"
        Me.SwCheckBox9.ZControlId = 0
        Me.SwCheckBox9.ZDatabaseValue = Nothing
        Me.SwCheckBox9.ZIsKey = False
        Me.SwCheckBox9.ZSaveValue = "Y"
        Me.SwCheckBox9.ZTableName = Nothing
        '
        'cmbStatus
        '
        Me.cmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStatus.Location = New System.Drawing.Point(120, 225)
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.Size = New System.Drawing.Size(121, 26)
        Me.cmbStatus.TabIndex = 11
        Me.cmbStatus.ZColumnName = "status"
        Me.cmbStatus.ZComboBoxId = -11
        Me.cmbStatus.ZControlId = 0
        Me.cmbStatus.ZDataType = Nothing
        Me.cmbStatus.ZIsKey = False
        Me.cmbStatus.ZTableName = Nothing
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Location = New System.Drawing.Point(0, 225)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(64, 23)
        Me.lblStatus.TabIndex = 21
        Me.lblStatus.Text = "Status:"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStatus.ZControlId = 0
        '
        'txtCaseDescription
        '
        Me.txtCaseDescription.EnableSpellChecking = False
        Me.txtCaseDescription.Location = New System.Drawing.Point(120, 8)
        Me.txtCaseDescription.MaxLength = 40
        Me.txtCaseDescription.Name = "txtCaseDescription"
        Me.txtCaseDescription.Size = New System.Drawing.Size(496, 24)
        Me.txtCaseDescription.TabIndex = 0
        Me.txtCaseDescription.Z_Val_FieldReference = Nothing
        Me.txtCaseDescription.Z_Val_MaskEdit = ""
        Me.txtCaseDescription.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtCaseDescription.Z_Val_Required = False
        Me.txtCaseDescription.Z_Val_ShowErrorIcon = False
        Me.txtCaseDescription.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtCaseDescription.Z_Val_ValidText = Nothing
        Me.txtCaseDescription.ZColumnName = "case_description"
        Me.txtCaseDescription.ZControlId = 0
        Me.txtCaseDescription.ZDataType = Nothing
        Me.txtCaseDescription.ZIsKey = False
        Me.txtCaseDescription.ZNotesMiscKey = False
        Me.txtCaseDescription.ZScreenPartId = 0
        Me.txtCaseDescription.ZTableName = Nothing
        '
        'SwLabel26
        '
        Me.SwLabel26.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel26.Location = New System.Drawing.Point(0, 8)
        Me.SwLabel26.Name = "SwLabel26"
        Me.SwLabel26.Size = New System.Drawing.Size(88, 24)
        Me.SwLabel26.TabIndex = 0
        Me.SwLabel26.Text = "Description:"
        Me.SwLabel26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel26.ZControlId = 0
        '
        'cmbAccidentType
        '
        Me.cmbAccidentType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAccidentType.Location = New System.Drawing.Point(416, 97)
        Me.cmbAccidentType.Name = "cmbAccidentType"
        Me.cmbAccidentType.Size = New System.Drawing.Size(200, 26)
        Me.cmbAccidentType.TabIndex = 5
        Me.cmbAccidentType.ZColumnName = "accident_type"
        Me.cmbAccidentType.ZComboBoxId = -29
        Me.cmbAccidentType.ZControlId = 0
        Me.cmbAccidentType.ZDataType = ""
        Me.cmbAccidentType.ZIsKey = False
        Me.cmbAccidentType.ZTableName = Nothing
        '
        'btnReferralSearch
        '
        Me.btnReferralSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReferralSearch.Image = CType(resources.GetObject("btnReferralSearch.Image"), System.Drawing.Image)
        Me.btnReferralSearch.Location = New System.Drawing.Point(592, 161)
        Me.btnReferralSearch.Name = "btnReferralSearch"
        Me.btnReferralSearch.Size = New System.Drawing.Size(24, 26)
        Me.btnReferralSearch.TabIndex = 9
        '
        'SwCheckBox1
        '
        Me.SwCheckBox1.BackColor = System.Drawing.Color.Transparent
        Me.SwCheckBox1.Location = New System.Drawing.Point(424, 97)
        Me.SwCheckBox1.Name = "SwCheckBox1"
        Me.SwCheckBox1.Size = New System.Drawing.Size(144, 24)
        Me.SwCheckBox1.TabIndex = 10
        Me.SwCheckBox1.Text = "Auto Accident?"
        Me.SwCheckBox1.UseVisualStyleBackColor = False
        Me.SwCheckBox1.Visible = False
        Me.SwCheckBox1.ZCheckedColor = 0
        Me.SwCheckBox1.ZColumnName = "auto_accident"
        Me.SwCheckBox1.ZControlId = 0
        Me.SwCheckBox1.ZDatabaseValue = ""
        Me.SwCheckBox1.ZIsKey = False
        Me.SwCheckBox1.ZSaveValue = "Yes"
        Me.SwCheckBox1.ZTableName = Nothing
        '
        'cmbOffice
        '
        Me.cmbOffice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOffice.Location = New System.Drawing.Point(120, 129)
        Me.cmbOffice.Name = "cmbOffice"
        Me.cmbOffice.Size = New System.Drawing.Size(496, 26)
        Me.cmbOffice.TabIndex = 6
        Me.cmbOffice.ZColumnName = "office_id"
        Me.cmbOffice.ZComboBoxId = 6
        Me.cmbOffice.ZControlId = 0
        Me.cmbOffice.ZDataType = "Number"
        Me.cmbOffice.ZIsKey = False
        Me.cmbOffice.ZTableName = Nothing
        '
        'cmbProvider
        '
        Me.cmbProvider.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProvider.Location = New System.Drawing.Point(120, 161)
        Me.cmbProvider.Name = "cmbProvider"
        Me.cmbProvider.Size = New System.Drawing.Size(184, 26)
        Me.cmbProvider.TabIndex = 7
        Me.cmbProvider.ZColumnName = "provider_id"
        Me.cmbProvider.ZComboBoxId = 5
        Me.cmbProvider.ZControlId = 0
        Me.cmbProvider.ZDataType = "Number"
        Me.cmbProvider.ZIsKey = False
        Me.cmbProvider.ZTableName = Nothing
        '
        'SwLabel13
        '
        Me.SwLabel13.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel13.Location = New System.Drawing.Point(0, 161)
        Me.SwLabel13.Name = "SwLabel13"
        Me.SwLabel13.Size = New System.Drawing.Size(100, 24)
        Me.SwLabel13.TabIndex = 11
        Me.SwLabel13.Text = "Provider:"
        Me.SwLabel13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel13.ZControlId = 0
        '
        'SwLabel14
        '
        Me.SwLabel14.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel14.Location = New System.Drawing.Point(0, 129)
        Me.SwLabel14.Name = "SwLabel14"
        Me.SwLabel14.Size = New System.Drawing.Size(100, 23)
        Me.SwLabel14.TabIndex = 9
        Me.SwLabel14.Text = "Office:"
        Me.SwLabel14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel14.ZControlId = 0
        '
        'SwLabel40
        '
        Me.SwLabel40.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel40.Location = New System.Drawing.Point(344, 255)
        Me.SwLabel40.Name = "SwLabel40"
        Me.SwLabel40.Size = New System.Drawing.Size(56, 24)
        Me.SwLabel40.TabIndex = 27
        Me.SwLabel40.Text = "From:"
        Me.SwLabel40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel40.ZControlId = 0
        '
        'SwTextBox14
        '
        Me.SwTextBox14.EnableSpellChecking = False
        Me.SwTextBox14.Location = New System.Drawing.Point(408, 255)
        Me.SwTextBox14.MaxLength = 40
        Me.SwTextBox14.Name = "SwTextBox14"
        Me.SwTextBox14.Size = New System.Drawing.Size(208, 24)
        Me.SwTextBox14.TabIndex = 14
        Me.SwTextBox14.Z_Val_FieldReference = Nothing
        Me.SwTextBox14.Z_Val_MaskEdit = ""
        Me.SwTextBox14.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.SwTextBox14.Z_Val_Required = False
        Me.SwTextBox14.Z_Val_ShowErrorIcon = False
        Me.SwTextBox14.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.SwTextBox14.Z_Val_ValidText = Nothing
        Me.SwTextBox14.ZColumnName = "transition_from"
        Me.SwTextBox14.ZControlId = 0
        Me.SwTextBox14.ZDataType = Nothing
        Me.SwTextBox14.ZIsKey = False
        Me.SwTextBox14.ZNotesMiscKey = False
        Me.SwTextBox14.ZScreenPartId = 0
        Me.SwTextBox14.ZTableName = Nothing
        '
        'txtGuarantorType
        '
        Me.txtGuarantorType.EnableSpellChecking = False
        Me.txtGuarantorType.Location = New System.Drawing.Point(296, 484)
        Me.txtGuarantorType.MaxLength = 15
        Me.txtGuarantorType.Name = "txtGuarantorType"
        Me.txtGuarantorType.Size = New System.Drawing.Size(87, 24)
        Me.txtGuarantorType.TabIndex = 53
        Me.txtGuarantorType.WordWrap = False
        Me.txtGuarantorType.Z_Val_FieldReference = Nothing
        Me.txtGuarantorType.Z_Val_MaskEdit = ""
        Me.txtGuarantorType.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtGuarantorType.Z_Val_Required = False
        Me.txtGuarantorType.Z_Val_ShowErrorIcon = False
        Me.txtGuarantorType.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtGuarantorType.Z_Val_ValidText = ""
        Me.txtGuarantorType.ZColumnName = "guarantor_type"
        Me.txtGuarantorType.ZControlId = 0
        Me.txtGuarantorType.ZDataType = Nothing
        Me.txtGuarantorType.ZIsKey = False
        Me.txtGuarantorType.ZNotesMiscKey = False
        Me.txtGuarantorType.ZScreenPartId = 0
        Me.txtGuarantorType.ZTableName = Nothing
        '
        'txtGuarantorId
        '
        Me.txtGuarantorId.EnableSpellChecking = False
        Me.txtGuarantorId.Location = New System.Drawing.Point(192, 484)
        Me.txtGuarantorId.MaxLength = 15
        Me.txtGuarantorId.Name = "txtGuarantorId"
        Me.txtGuarantorId.Size = New System.Drawing.Size(87, 24)
        Me.txtGuarantorId.TabIndex = 52
        Me.txtGuarantorId.WordWrap = False
        Me.txtGuarantorId.Z_Val_FieldReference = Nothing
        Me.txtGuarantorId.Z_Val_MaskEdit = ""
        Me.txtGuarantorId.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtGuarantorId.Z_Val_Required = False
        Me.txtGuarantorId.Z_Val_ShowErrorIcon = False
        Me.txtGuarantorId.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtGuarantorId.Z_Val_ValidText = ""
        Me.txtGuarantorId.ZColumnName = "guarantor_id"
        Me.txtGuarantorId.ZControlId = 0
        Me.txtGuarantorId.ZDataType = "Number"
        Me.txtGuarantorId.ZIsKey = False
        Me.txtGuarantorId.ZNotesMiscKey = False
        Me.txtGuarantorId.ZScreenPartId = 0
        Me.txtGuarantorId.ZTableName = Nothing
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.SwLabel15)
        Me.TabPage5.Controls.Add(Me.txtMedicalHistoryClosing)
        Me.TabPage5.Controls.Add(Me.SwLabel12)
        Me.TabPage5.Controls.Add(Me.SwTextBox4)
        Me.TabPage5.Controls.Add(Me.pbHistoryAssist)
        Me.TabPage5.Controls.Add(Me.txtMedicalHistory)
        Me.TabPage5.Controls.Add(Me.SwLabel9)
        Me.TabPage5.Location = New System.Drawing.Point(4, 27)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(700, 553)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "History"
        '
        'SwLabel15
        '
        Me.SwLabel15.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel15.Location = New System.Drawing.Point(8, 432)
        Me.SwLabel15.Name = "SwLabel15"
        Me.SwLabel15.Size = New System.Drawing.Size(96, 56)
        Me.SwLabel15.TabIndex = 4
        Me.SwLabel15.Text = "Medical History Closing:"
        Me.SwLabel15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel15.ZControlId = 0
        '
        'txtMedicalHistoryClosing
        '
        Me.txtMedicalHistoryClosing.BackColor = System.Drawing.Color.PapayaWhip
        Me.txtMedicalHistoryClosing.EnableSpellChecking = False
        Me.txtMedicalHistoryClosing.Location = New System.Drawing.Point(104, 432)
        Me.txtMedicalHistoryClosing.MaxLength = 1000
        Me.txtMedicalHistoryClosing.Multiline = True
        Me.txtMedicalHistoryClosing.Name = "txtMedicalHistoryClosing"
        Me.txtMedicalHistoryClosing.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMedicalHistoryClosing.Size = New System.Drawing.Size(504, 64)
        Me.txtMedicalHistoryClosing.TabIndex = 5
        Me.txtMedicalHistoryClosing.Z_Val_FieldReference = Nothing
        Me.txtMedicalHistoryClosing.Z_Val_MaskEdit = ""
        Me.txtMedicalHistoryClosing.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtMedicalHistoryClosing.Z_Val_Required = False
        Me.txtMedicalHistoryClosing.Z_Val_ShowErrorIcon = False
        Me.txtMedicalHistoryClosing.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtMedicalHistoryClosing.Z_Val_ValidText = Nothing
        Me.txtMedicalHistoryClosing.ZColumnName = "medical_history_post"
        Me.txtMedicalHistoryClosing.ZControlId = 0
        Me.txtMedicalHistoryClosing.ZDataType = Nothing
        Me.txtMedicalHistoryClosing.ZIsKey = False
        Me.txtMedicalHistoryClosing.ZNotesMiscKey = False
        Me.txtMedicalHistoryClosing.ZScreenPartId = 5
        Me.txtMedicalHistoryClosing.ZTableName = Nothing
        '
        'SwLabel12
        '
        Me.SwLabel12.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel12.Location = New System.Drawing.Point(8, 16)
        Me.SwLabel12.Name = "SwLabel12"
        Me.SwLabel12.Size = New System.Drawing.Size(88, 56)
        Me.SwLabel12.TabIndex = 0
        Me.SwLabel12.Text = "Medical History Opening:"
        Me.SwLabel12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel12.ZControlId = 0
        '
        'SwTextBox4
        '
        Me.SwTextBox4.BackColor = System.Drawing.Color.PapayaWhip
        Me.SwTextBox4.EnableSpellChecking = False
        Me.SwTextBox4.Location = New System.Drawing.Point(104, 8)
        Me.SwTextBox4.MaxLength = 1000
        Me.SwTextBox4.Multiline = True
        Me.SwTextBox4.Name = "SwTextBox4"
        Me.SwTextBox4.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.SwTextBox4.Size = New System.Drawing.Size(504, 64)
        Me.SwTextBox4.TabIndex = 1
        Me.SwTextBox4.Z_Val_FieldReference = Nothing
        Me.SwTextBox4.Z_Val_MaskEdit = ""
        Me.SwTextBox4.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.SwTextBox4.Z_Val_Required = False
        Me.SwTextBox4.Z_Val_ShowErrorIcon = False
        Me.SwTextBox4.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.SwTextBox4.Z_Val_ValidText = Nothing
        Me.SwTextBox4.ZColumnName = "medical_history_pre"
        Me.SwTextBox4.ZControlId = 0
        Me.SwTextBox4.ZDataType = Nothing
        Me.SwTextBox4.ZIsKey = False
        Me.SwTextBox4.ZNotesMiscKey = False
        Me.SwTextBox4.ZScreenPartId = 5
        Me.SwTextBox4.ZTableName = Nothing
        '
        'pbHistoryAssist
        '
        Me.pbHistoryAssist.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.pbHistoryAssist.Location = New System.Drawing.Point(16, 152)
        Me.pbHistoryAssist.Name = "pbHistoryAssist"
        Me.pbHistoryAssist.Size = New System.Drawing.Size(64, 64)
        Me.pbHistoryAssist.TabIndex = 6
        Me.pbHistoryAssist.Text = "History Assist"
        Me.pbHistoryAssist.ZControlId = 0
        '
        'txtMedicalHistory
        '
        Me.txtMedicalHistory.BackColor = System.Drawing.Color.PapayaWhip
        Me.txtMedicalHistory.EnableSpellChecking = False
        Me.txtMedicalHistory.Location = New System.Drawing.Point(104, 80)
        Me.txtMedicalHistory.MaxLength = 5000
        Me.txtMedicalHistory.Multiline = True
        Me.txtMedicalHistory.Name = "txtMedicalHistory"
        Me.txtMedicalHistory.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMedicalHistory.Size = New System.Drawing.Size(504, 344)
        Me.txtMedicalHistory.TabIndex = 3
        Me.txtMedicalHistory.Z_Val_FieldReference = Nothing
        Me.txtMedicalHistory.Z_Val_MaskEdit = ""
        Me.txtMedicalHistory.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtMedicalHistory.Z_Val_Required = False
        Me.txtMedicalHistory.Z_Val_ShowErrorIcon = False
        Me.txtMedicalHistory.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtMedicalHistory.Z_Val_ValidText = Nothing
        Me.txtMedicalHistory.ZColumnName = "medical_history"
        Me.txtMedicalHistory.ZControlId = 0
        Me.txtMedicalHistory.ZDataType = Nothing
        Me.txtMedicalHistory.ZIsKey = False
        Me.txtMedicalHistory.ZNotesMiscKey = False
        Me.txtMedicalHistory.ZScreenPartId = 5
        Me.txtMedicalHistory.ZTableName = Nothing
        '
        'SwLabel9
        '
        Me.SwLabel9.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel9.Location = New System.Drawing.Point(8, 88)
        Me.SwLabel9.Name = "SwLabel9"
        Me.SwLabel9.Size = New System.Drawing.Size(88, 40)
        Me.SwLabel9.TabIndex = 2
        Me.SwLabel9.Text = "Medical History:"
        Me.SwLabel9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel9.ZControlId = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.SwLabel18)
        Me.TabPage2.Controls.Add(Me.SwTextBox11)
        Me.TabPage2.Controls.Add(Me.SwLabel25)
        Me.TabPage2.Controls.Add(Me.SwTextBox8)
        Me.TabPage2.Controls.Add(Me.pbAccidentAssist)
        Me.TabPage2.Controls.Add(Me.txtAccidentDesc)
        Me.TabPage2.Controls.Add(Me.SwLabel3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 27)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(700, 553)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Accident Description"
        '
        'SwLabel18
        '
        Me.SwLabel18.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel18.Location = New System.Drawing.Point(8, 432)
        Me.SwLabel18.Name = "SwLabel18"
        Me.SwLabel18.Size = New System.Drawing.Size(88, 56)
        Me.SwLabel18.TabIndex = 4
        Me.SwLabel18.Text = "Accident Description Closing:"
        Me.SwLabel18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel18.ZControlId = 0
        '
        'SwTextBox11
        '
        Me.SwTextBox11.BackColor = System.Drawing.Color.PapayaWhip
        Me.SwTextBox11.EnableSpellChecking = False
        Me.SwTextBox11.Location = New System.Drawing.Point(104, 432)
        Me.SwTextBox11.MaxLength = 2000
        Me.SwTextBox11.Multiline = True
        Me.SwTextBox11.Name = "SwTextBox11"
        Me.SwTextBox11.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.SwTextBox11.Size = New System.Drawing.Size(504, 64)
        Me.SwTextBox11.TabIndex = 5
        Me.SwTextBox11.Z_Val_FieldReference = Nothing
        Me.SwTextBox11.Z_Val_MaskEdit = ""
        Me.SwTextBox11.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.SwTextBox11.Z_Val_Required = False
        Me.SwTextBox11.Z_Val_ShowErrorIcon = False
        Me.SwTextBox11.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.SwTextBox11.Z_Val_ValidText = Nothing
        Me.SwTextBox11.ZColumnName = "accident_description_post"
        Me.SwTextBox11.ZControlId = 0
        Me.SwTextBox11.ZDataType = Nothing
        Me.SwTextBox11.ZIsKey = False
        Me.SwTextBox11.ZNotesMiscKey = False
        Me.SwTextBox11.ZScreenPartId = 2
        Me.SwTextBox11.ZTableName = Nothing
        '
        'SwLabel25
        '
        Me.SwLabel25.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel25.Location = New System.Drawing.Point(8, 16)
        Me.SwLabel25.Name = "SwLabel25"
        Me.SwLabel25.Size = New System.Drawing.Size(88, 56)
        Me.SwLabel25.TabIndex = 0
        Me.SwLabel25.Text = "Accident Description Opening:"
        Me.SwLabel25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel25.ZControlId = 0
        '
        'SwTextBox8
        '
        Me.SwTextBox8.BackColor = System.Drawing.Color.PapayaWhip
        Me.SwTextBox8.EnableSpellChecking = False
        Me.SwTextBox8.Location = New System.Drawing.Point(104, 8)
        Me.SwTextBox8.MaxLength = 2000
        Me.SwTextBox8.Multiline = True
        Me.SwTextBox8.Name = "SwTextBox8"
        Me.SwTextBox8.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.SwTextBox8.Size = New System.Drawing.Size(504, 64)
        Me.SwTextBox8.TabIndex = 1
        Me.SwTextBox8.Z_Val_FieldReference = Nothing
        Me.SwTextBox8.Z_Val_MaskEdit = ""
        Me.SwTextBox8.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.SwTextBox8.Z_Val_Required = False
        Me.SwTextBox8.Z_Val_ShowErrorIcon = False
        Me.SwTextBox8.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.SwTextBox8.Z_Val_ValidText = Nothing
        Me.SwTextBox8.ZColumnName = "accident_description_pre"
        Me.SwTextBox8.ZControlId = 0
        Me.SwTextBox8.ZDataType = Nothing
        Me.SwTextBox8.ZIsKey = False
        Me.SwTextBox8.ZNotesMiscKey = False
        Me.SwTextBox8.ZScreenPartId = 2
        Me.SwTextBox8.ZTableName = Nothing
        '
        'pbAccidentAssist
        '
        Me.pbAccidentAssist.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.pbAccidentAssist.Location = New System.Drawing.Point(16, 152)
        Me.pbAccidentAssist.Name = "pbAccidentAssist"
        Me.pbAccidentAssist.Size = New System.Drawing.Size(64, 64)
        Me.pbAccidentAssist.TabIndex = 6
        Me.pbAccidentAssist.Text = "Accident Assist"
        Me.pbAccidentAssist.ZControlId = 0
        '
        'txtAccidentDesc
        '
        Me.txtAccidentDesc.BackColor = System.Drawing.Color.PapayaWhip
        Me.txtAccidentDesc.EnableSpellChecking = False
        Me.txtAccidentDesc.Location = New System.Drawing.Point(104, 80)
        Me.txtAccidentDesc.MaxLength = 5000
        Me.txtAccidentDesc.Multiline = True
        Me.txtAccidentDesc.Name = "txtAccidentDesc"
        Me.txtAccidentDesc.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAccidentDesc.Size = New System.Drawing.Size(504, 344)
        Me.txtAccidentDesc.TabIndex = 3
        Me.txtAccidentDesc.Z_Val_FieldReference = Nothing
        Me.txtAccidentDesc.Z_Val_MaskEdit = ""
        Me.txtAccidentDesc.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtAccidentDesc.Z_Val_Required = False
        Me.txtAccidentDesc.Z_Val_ShowErrorIcon = False
        Me.txtAccidentDesc.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtAccidentDesc.Z_Val_ValidText = Nothing
        Me.txtAccidentDesc.ZColumnName = "accident_description"
        Me.txtAccidentDesc.ZControlId = 0
        Me.txtAccidentDesc.ZDataType = Nothing
        Me.txtAccidentDesc.ZIsKey = False
        Me.txtAccidentDesc.ZNotesMiscKey = False
        Me.txtAccidentDesc.ZScreenPartId = 2
        Me.txtAccidentDesc.ZTableName = Nothing
        '
        'SwLabel3
        '
        Me.SwLabel3.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel3.Location = New System.Drawing.Point(8, 88)
        Me.SwLabel3.Name = "SwLabel3"
        Me.SwLabel3.Size = New System.Drawing.Size(88, 40)
        Me.SwLabel3.TabIndex = 2
        Me.SwLabel3.Text = "Accident Description:"
        Me.SwLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel3.ZControlId = 0
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.txtPrognosis)
        Me.TabPage4.Controls.Add(Me.SwLabel8)
        Me.TabPage4.Location = New System.Drawing.Point(4, 27)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(700, 553)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Prognosis"
        '
        'txtPrognosis
        '
        Me.txtPrognosis.BackColor = System.Drawing.Color.PapayaWhip
        Me.txtPrognosis.EnableSpellChecking = False
        Me.txtPrognosis.Location = New System.Drawing.Point(104, 8)
        Me.txtPrognosis.Multiline = True
        Me.txtPrognosis.Name = "txtPrognosis"
        Me.txtPrognosis.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPrognosis.Size = New System.Drawing.Size(504, 488)
        Me.txtPrognosis.TabIndex = 11
        Me.txtPrognosis.Z_Val_FieldReference = Nothing
        Me.txtPrognosis.Z_Val_MaskEdit = ""
        Me.txtPrognosis.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtPrognosis.Z_Val_Required = False
        Me.txtPrognosis.Z_Val_ShowErrorIcon = False
        Me.txtPrognosis.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtPrognosis.Z_Val_ValidText = Nothing
        Me.txtPrognosis.ZColumnName = "prognosis"
        Me.txtPrognosis.ZControlId = 0
        Me.txtPrognosis.ZDataType = Nothing
        Me.txtPrognosis.ZIsKey = False
        Me.txtPrognosis.ZNotesMiscKey = False
        Me.txtPrognosis.ZScreenPartId = 4
        Me.txtPrognosis.ZTableName = Nothing
        '
        'SwLabel8
        '
        Me.SwLabel8.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel8.Location = New System.Drawing.Point(8, 8)
        Me.SwLabel8.Name = "SwLabel8"
        Me.SwLabel8.Size = New System.Drawing.Size(88, 24)
        Me.SwLabel8.TabIndex = 10
        Me.SwLabel8.Text = "Prognosis:"
        Me.SwLabel8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel8.ZControlId = 0
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.cbPrintEmployer)
        Me.TabPage7.Controls.Add(Me.cmbExternalExamWorkflow)
        Me.TabPage7.Controls.Add(Me.SwLabel36)
        Me.TabPage7.Controls.Add(Me.cmbExternalSoapWorkflow)
        Me.TabPage7.Controls.Add(Me.SwLabel37)
        Me.TabPage7.Controls.Add(Me.SwCheckBox3)
        Me.TabPage7.Controls.Add(Me.SwTextBox3)
        Me.TabPage7.Controls.Add(Me.SwLabel11)
        Me.TabPage7.Controls.Add(Me.cmbWorkActivity)
        Me.TabPage7.Controls.Add(Me.SwLabel21)
        Me.TabPage7.Controls.Add(Me.txtJobDuties)
        Me.TabPage7.Controls.Add(Me.SwTextBox9)
        Me.TabPage7.Controls.Add(Me.SwTextBox10)
        Me.TabPage7.Controls.Add(Me.SwLabel22)
        Me.TabPage7.Controls.Add(Me.SwLabel23)
        Me.TabPage7.Controls.Add(Me.SwLabel24)
        Me.TabPage7.Controls.Add(Me.txtEclipseCaseNo)
        Me.TabPage7.Controls.Add(Me.lblEclipseCaseNo)
        Me.TabPage7.Location = New System.Drawing.Point(4, 27)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(700, 553)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "Misc."
        '
        'cbPrintEmployer
        '
        Me.cbPrintEmployer.BackColor = System.Drawing.Color.Transparent
        Me.cbPrintEmployer.Location = New System.Drawing.Point(337, 81)
        Me.cbPrintEmployer.Name = "cbPrintEmployer"
        Me.cbPrintEmployer.Size = New System.Drawing.Size(203, 25)
        Me.cbPrintEmployer.TabIndex = 35
        Me.cbPrintEmployer.Text = "Print Employer in header"
        Me.cbPrintEmployer.UseVisualStyleBackColor = False
        Me.cbPrintEmployer.ZCheckedColor = 0
        Me.cbPrintEmployer.ZColumnName = "print_employer_in_header"
        Me.cbPrintEmployer.ZControlId = 0
        Me.cbPrintEmployer.ZDatabaseValue = Nothing
        Me.cbPrintEmployer.ZIsKey = False
        Me.cbPrintEmployer.ZSaveValue = "Y"
        Me.cbPrintEmployer.ZTableName = Nothing
        '
        'cmbExternalExamWorkflow
        '
        Me.cmbExternalExamWorkflow.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbExternalExamWorkflow.Location = New System.Drawing.Point(128, 392)
        Me.cmbExternalExamWorkflow.Name = "cmbExternalExamWorkflow"
        Me.cmbExternalExamWorkflow.Size = New System.Drawing.Size(424, 26)
        Me.cmbExternalExamWorkflow.TabIndex = 14
        Me.cmbExternalExamWorkflow.ZColumnName = "default_exam_wf_id"
        Me.cmbExternalExamWorkflow.ZComboBoxId = 9
        Me.cmbExternalExamWorkflow.ZControlId = 0
        Me.cmbExternalExamWorkflow.ZDataType = "Number"
        Me.cmbExternalExamWorkflow.ZIsKey = False
        Me.cmbExternalExamWorkflow.ZTableName = Nothing
        '
        'SwLabel36
        '
        Me.SwLabel36.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel36.Location = New System.Drawing.Point(8, 384)
        Me.SwLabel36.Name = "SwLabel36"
        Me.SwLabel36.Size = New System.Drawing.Size(112, 32)
        Me.SwLabel36.TabIndex = 13
        Me.SwLabel36.Text = "Default Exam Workflow:"
        Me.SwLabel36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel36.ZControlId = 0
        '
        'cmbExternalSoapWorkflow
        '
        Me.cmbExternalSoapWorkflow.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbExternalSoapWorkflow.Location = New System.Drawing.Point(128, 432)
        Me.cmbExternalSoapWorkflow.Name = "cmbExternalSoapWorkflow"
        Me.cmbExternalSoapWorkflow.Size = New System.Drawing.Size(424, 26)
        Me.cmbExternalSoapWorkflow.TabIndex = 15
        Me.cmbExternalSoapWorkflow.ZColumnName = "default_soap_wf_id"
        Me.cmbExternalSoapWorkflow.ZComboBoxId = 9
        Me.cmbExternalSoapWorkflow.ZControlId = 0
        Me.cmbExternalSoapWorkflow.ZDataType = "Number"
        Me.cmbExternalSoapWorkflow.ZIsKey = False
        Me.cmbExternalSoapWorkflow.ZTableName = Nothing
        '
        'SwLabel37
        '
        Me.SwLabel37.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel37.Location = New System.Drawing.Point(8, 424)
        Me.SwLabel37.Name = "SwLabel37"
        Me.SwLabel37.Size = New System.Drawing.Size(112, 32)
        Me.SwLabel37.TabIndex = 15
        Me.SwLabel37.Text = "Default SOAP Workflow:"
        Me.SwLabel37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel37.ZControlId = 0
        '
        'SwCheckBox3
        '
        Me.SwCheckBox3.BackColor = System.Drawing.Color.Transparent
        Me.SwCheckBox3.Location = New System.Drawing.Point(128, 352)
        Me.SwCheckBox3.Name = "SwCheckBox3"
        Me.SwCheckBox3.Size = New System.Drawing.Size(424, 24)
        Me.SwCheckBox3.TabIndex = 11
        Me.SwCheckBox3.Text = "Popup contra indications when patient is first selected"
    End Sub

End Class
