Partial Public Class PatientCasesEdit
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Me.cmbOutcome1.TabIndex = 6
        Me.cmbOutcome1.ZColumnName = "outcome_1"
        Me.cmbOutcome1.ZComboBoxId = 26
        Me.cmbOutcome1.ZControlId = 0
        Me.cmbOutcome1.ZDataType = "Number"
        Me.cmbOutcome1.ZIsKey = False
        Me.cmbOutcome1.ZTableName = Nothing
        '
        'tpInsurance
        '
        Me.tpInsurance.BackColor = System.Drawing.SystemColors.Control
        Me.tpInsurance.Controls.Add(Me.gbDetails1)
        Me.tpInsurance.Controls.Add(Me.gbDetails2)
        Me.tpInsurance.Controls.Add(Me.gbDetails3)
        Me.tpInsurance.Controls.Add(Me.SwLabel92)
        Me.tpInsurance.Controls.Add(Me.SwGroupBox2)
        Me.tpInsurance.Controls.Add(Me.gbDetails4)
        Me.tpInsurance.Location = New System.Drawing.Point(4, 27)
        Me.tpInsurance.Name = "tpInsurance"
        Me.tpInsurance.Size = New System.Drawing.Size(700, 553)
        Me.tpInsurance.TabIndex = 8
        Me.tpInsurance.Text = "Insurance"
        '
        'gbDetails1
        '
        Me.gbDetails1.BackColor = System.Drawing.SystemColors.Control
        Me.gbDetails1.Controls.Add(Me.SwCheckBox12)
        Me.gbDetails1.Controls.Add(Me.pbAddOtherDeductible)
        Me.gbDetails1.Controls.Add(Me.SwLabel115)
        Me.gbDetails1.Controls.Add(Me.dtpDeductibleStartDt)
        Me.gbDetails1.Controls.Add(Me.txtDedMetYtd)
        Me.gbDetails1.Controls.Add(Me.SwLabel71)
        Me.gbDetails1.Controls.Add(Me.cmbVerificationStatus)
        Me.gbDetails1.Controls.Add(Me.SwLabel112)
        Me.gbDetails1.Controls.Add(Me.txtCoverage)
        Me.gbDetails1.Controls.Add(Me.SwLabel95)
        Me.gbDetails1.Controls.Add(Me.cmbPayType)
        Me.gbDetails1.Controls.Add(Me.txtDeductible)
        Me.gbDetails1.Controls.Add(Me.SwLabel93)
        Me.gbDetails1.Controls.Add(Me.SwLabel94)
        Me.gbDetails1.Controls.Add(Me.lblState)
        Me.gbDetails1.Controls.Add(Me.cmbAutoPlace)
        Me.gbDetails1.Controls.Add(Me.txtInsured)
        Me.gbDetails1.Controls.Add(Me.txtInsuredType)
        Me.gbDetails1.Controls.Add(Me.txtInsuredId)
        Me.gbDetails1.Controls.Add(Me.pbGetInsured1)
        Me.gbDetails1.Controls.Add(Me.txtCopay)
        Me.gbDetails1.Controls.Add(Me.SwLabel61)
        Me.gbDetails1.Controls.Add(Me.SwLabel60)
        Me.gbDetails1.Controls.Add(Me.dtpInsThruDt)
        Me.gbDetails1.Controls.Add(Me.txtClaimNo)
        Me.gbDetails1.Controls.Add(Me.SwLabel59)
        Me.gbDetails1.Controls.Add(Me.SwLabel58)
        Me.gbDetails1.Controls.Add(Me.dtpSignatureOnFile)
        Me.gbDetails1.Controls.Add(Me.SwLabel56)
        Me.gbDetails1.Controls.Add(Me.cbReleaseSignature)
        Me.gbDetails1.Controls.Add(Me.cbAcceptAssignment)
        Me.gbDetails1.Controls.Add(Me.SwLabel55)
        Me.gbDetails1.Controls.Add(Me.dtpInsEffectiveDt)
        Me.gbDetails1.Controls.Add(Me.txtGroupName)
        Me.gbDetails1.Controls.Add(Me.SwLabel54)
        Me.gbDetails1.Controls.Add(Me.txtGroupNo)
        Me.gbDetails1.Controls.Add(Me.SwLabel52)
        Me.gbDetails1.Controls.Add(Me.SwLabel53)
        Me.gbDetails1.Controls.Add(Me.txtPolicy)
        Me.gbDetails1.Controls.Add(Me.cmbRelationToIns)
        Me.gbDetails1.Controls.Add(Me.SwLabel51)
        Me.gbDetails1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbDetails1.Location = New System.Drawing.Point(3, 155)
        Me.gbDetails1.Name = "gbDetails1"
        Me.gbDetails1.Size = New System.Drawing.Size(694, 381)
        Me.gbDetails1.TabIndex = 0
        Me.gbDetails1.TabStop = False
        Me.gbDetails1.Text = "Details 1"
        '
        'SwCheckBox12
        '
        Me.SwCheckBox12.BackColor = System.Drawing.Color.Transparent
        Me.SwCheckBox12.Location = New System.Drawing.Point(9, 347)
        Me.SwCheckBox12.Name = "SwCheckBox12"
        Me.SwCheckBox12.Size = New System.Drawing.Size(636, 25)
        Me.SwCheckBox12.TabIndex = 64
        Me.SwCheckBox12.Text = "Copay amount is MAX amount to be charged always regardless of deductible status"
        Me.SwCheckBox12.UseVisualStyleBackColor = False
        Me.SwCheckBox12.ZCheckedColor = Nothing
        Me.SwCheckBox12.ZColumnName = "copay_is_max_amt"
        Me.SwCheckBox12.ZControlId = 0
        Me.SwCheckBox12.ZDatabaseValue = Nothing
        Me.SwCheckBox12.ZIsKey = False
        Me.SwCheckBox12.ZSaveValue = "Y"
        Me.SwCheckBox12.ZTableName = Nothing
        '
        'pbAddOtherDeductible
        '
        Me.pbAddOtherDeductible.Location = New System.Drawing.Point(209, 310)
        Me.pbAddOtherDeductible.Name = "pbAddOtherDeductible"
        Me.pbAddOtherDeductible.Size = New System.Drawing.Size(88, 26)
        Me.pbAddOtherDeductible.TabIndex = 63
        Me.pbAddOtherDeductible.Text = "Manage"
        Me.pbAddOtherDeductible.ZControlId = 0
        '
        'SwLabel115
        '
        Me.SwLabel115.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel115.Location = New System.Drawing.Point(316, 311)
        Me.SwLabel115.Name = "SwLabel115"
        Me.SwLabel115.Size = New System.Drawing.Size(112, 24)
        Me.SwLabel115.TabIndex = 61
        Me.SwLabel115.Text = "Ded Start Date:"
        Me.SwLabel115.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel115.ZControlId = 0
        '
        'dtpDeductibleStartDt
        '
        Me.dtpDeductibleStartDt.Checked = False
        Me.dtpDeductibleStartDt.Location = New System.Drawing.Point(443, 314)
        Me.dtpDeductibleStartDt.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpDeductibleStartDt.Name = "dtpDeductibleStartDt"
        Me.dtpDeductibleStartDt.ShowCheckBox = True
        Me.dtpDeductibleStartDt.Size = New System.Drawing.Size(245, 24)
        Me.dtpDeductibleStartDt.TabIndex = 62
        Me.dtpDeductibleStartDt.ZColumnName = "deductible_start_dt"
        Me.dtpDeductibleStartDt.ZControlId = 0
        Me.dtpDeductibleStartDt.ZIsKey = False
        Me.dtpDeductibleStartDt.ZTableName = Nothing
        '
        'txtDedMetYtd
        '
        Me.txtDedMetYtd.EnableSpellChecking = False
        Me.txtDedMetYtd.Location = New System.Drawing.Point(116, 311)
        Me.txtDedMetYtd.MaxLength = 15
        Me.txtDedMetYtd.Name = "txtDedMetYtd"
        Me.txtDedMetYtd.Size = New System.Drawing.Size(87, 24)
        Me.txtDedMetYtd.TabIndex = 59
        Me.txtDedMetYtd.Z_Val_FieldReference = Nothing
        Me.txtDedMetYtd.Z_Val_MaskEdit = ""
        Me.txtDedMetYtd.Z_Val_RegExPattern = CType(0, melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes)
        Me.txtDedMetYtd.Z_Val_Required = False
        Me.txtDedMetYtd.Z_Val_ShowErrorIcon = False
        Me.txtDedMetYtd.Z_Val_ValidationMode = CType(1, melralin.Solutions.swWindowControls.swTextBox.ValidationModes)
        Me.txtDedMetYtd.Z_Val_ValidText = "0123456789."
        Me.txtDedMetYtd.ZColumnName = ""
        Me.txtDedMetYtd.ZControlId = 0
        Me.txtDedMetYtd.ZDataType = "Decimal"
        Me.txtDedMetYtd.ZIsKey = False
        Me.txtDedMetYtd.ZNotesMiscKey = False
        Me.txtDedMetYtd.ZScreenPartId = 0
        Me.txtDedMetYtd.ZTableName = Nothing
        '
        'SwLabel71
        '
        Me.SwLabel71.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel71.Location = New System.Drawing.Point(7, 311)
        Me.SwLabel71.Name = "SwLabel71"
        Me.SwLabel71.Size = New System.Drawing.Size(103, 24)
        Me.SwLabel71.TabIndex = 60
        Me.SwLabel71.Text = "Ded Met YTD:"
        Me.SwLabel71.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel71.ZControlId = 0
        '
        'cmbVerificationStatus
        '
        Me.cmbVerificationStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVerificationStatus.Location = New System.Drawing.Point(469, 23)
        Me.cmbVerificationStatus.Name = "cmbVerificationStatus"
        Me.cmbVerificationStatus.Size = New System.Drawing.Size(219, 26)
        Me.cmbVerificationStatus.TabIndex = 57
        Me.cmbVerificationStatus.ZColumnName = "ins1_verification_status"
        Me.cmbVerificationStatus.ZComboBoxId = -125
        Me.cmbVerificationStatus.ZControlId = 0
        Me.cmbVerificationStatus.ZDataType = ""
        Me.cmbVerificationStatus.ZIsKey = False
        Me.cmbVerificationStatus.ZTableName = Nothing
        '
        'SwLabel112
        '
        Me.SwLabel112.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel112.Location = New System.Drawing.Point(331, 23)
        Me.SwLabel112.Name = "SwLabel112"
        Me.SwLabel112.Size = New System.Drawing.Size(155, 24)
        Me.SwLabel112.TabIndex = 58
        Me.SwLabel112.Text = "Verification Status:"
        Me.SwLabel112.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel112.ZControlId = 0
        '
        'txtCoverage
        '
        Me.txtCoverage.EnableSpellChecking = False
        Me.txtCoverage.Location = New System.Drawing.Point(443, 245)
        Me.txtCoverage.MaxLength = 15
        Me.txtCoverage.Name = "txtCoverage"
        Me.txtCoverage.Size = New System.Drawing.Size(87, 24)
        Me.txtCoverage.TabIndex = 28
        Me.txtCoverage.Z_Val_FieldReference = Nothing
        Me.txtCoverage.Z_Val_MaskEdit = ""
        Me.txtCoverage.Z_Val_RegExPattern = CType(0, melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes)
        Me.txtCoverage.Z_Val_Required = False
        Me.txtCoverage.Z_Val_ShowErrorIcon = False
        Me.txtCoverage.Z_Val_ValidationMode = CType(1, melralin.Solutions.swWindowControls.swTextBox.ValidationModes)
        Me.txtCoverage.Z_Val_ValidText = "0123456789."
        Me.txtCoverage.ZColumnName = "coverage_percent"
        Me.txtCoverage.ZControlId = 0
        Me.txtCoverage.ZDataType = "Decimal"
        Me.txtCoverage.ZIsKey = False
        Me.txtCoverage.ZNotesMiscKey = False
        Me.txtCoverage.ZScreenPartId = 0
        Me.txtCoverage.ZTableName = Nothing
        '
        'SwLabel95
        '
        Me.SwLabel95.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel95.Location = New System.Drawing.Point(7, 215)
        Me.SwLabel95.Name = "SwLabel95"
        Me.SwLabel95.Size = New System.Drawing.Size(102, 24)
        Me.SwLabel95.TabIndex = 56
        Me.SwLabel95.Text = "Pay Type:"
        Me.SwLabel95.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel95.ZControlId = 0
        '
        'cmbPayType
        '
        Me.cmbPayType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPayType.Location = New System.Drawing.Point(116, 214)
        Me.cmbPayType.Name = "cmbPayType"
        Me.cmbPayType.Size = New System.Drawing.Size(181, 26)
        Me.cmbPayType.TabIndex = 24
        Me.cmbPayType.ZColumnName = "pay_type"
        Me.cmbPayType.ZComboBoxId = -93
        Me.cmbPayType.ZControlId = 0
        Me.cmbPayType.ZDataType = "String"
        Me.cmbPayType.ZIsKey = False
        Me.cmbPayType.ZTableName = Nothing
        '
        'txtDeductible
        '
        Me.txtDeductible.EnableSpellChecking = False
        Me.txtDeductible.Location = New System.Drawing.Point(116, 277)
        Me.txtDeductible.MaxLength = 15
        Me.txtDeductible.Name = "txtDeductible"
        Me.txtDeductible.Size = New System.Drawing.Size(87, 24)
        Me.txtDeductible.TabIndex = 29
        Me.txtDeductible.Z_Val_FieldReference = Nothing
        Me.txtDeductible.Z_Val_MaskEdit = ""
        Me.txtDeductible.Z_Val_RegExPattern = CType(0, melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes)
        Me.txtDeductible.Z_Val_Required = False
        Me.txtDeductible.Z_Val_ShowErrorIcon = False
        Me.txtDeductible.Z_Val_ValidationMode = CType(1, melralin.Solutions.swWindowControls.swTextBox.ValidationModes)
        Me.txtDeductible.Z_Val_ValidText = "0123456789."
        Me.txtDeductible.ZColumnName = "deductible"
        Me.txtDeductible.ZControlId = 0
        Me.txtDeductible.ZDataType = "Decimal"
        Me.txtDeductible.ZIsKey = False
        Me.txtDeductible.ZNotesMiscKey = False
        Me.txtDeductible.ZScreenPartId = 0
        Me.txtDeductible.ZTableName = Nothing
        '
        'SwLabel93
        '
        Me.SwLabel93.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel93.Location = New System.Drawing.Point(7, 277)
        Me.SwLabel93.Name = "SwLabel93"
        Me.SwLabel93.Size = New System.Drawing.Size(103, 24)
        Me.SwLabel93.TabIndex = 54
        Me.SwLabel93.Text = "Deductible:"
        Me.SwLabel93.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel93.ZControlId = 0
        '
        'SwLabel94
        '
        Me.SwLabel94.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel94.Location = New System.Drawing.Point(316, 245)
        Me.SwLabel94.Name = "SwLabel94"
        Me.SwLabel94.Size = New System.Drawing.Size(121, 24)
        Me.SwLabel94.TabIndex = 52
        Me.SwLabel94.Text = "Ins Coverage %:"
        Me.SwLabel94.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel94.ZControlId = 0
        '
        'lblState
        '
        Me.lblState.BackColor = System.Drawing.Color.Transparent
        Me.lblState.Location = New System.Drawing.Point(316, 278)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(102, 24)
        Me.lblState.TabIndex = 25
        Me.lblState.Text = "Auto Place:"
        Me.lblState.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblState.ZControlId = 0
        '
        'cmbAutoPlace
        '
        Me.cmbAutoPlace.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAutoPlace.Location = New System.Drawing.Point(443, 278)
        Me.cmbAutoPlace.Name = "cmbAutoPlace"
        Me.cmbAutoPlace.Size = New System.Drawing.Size(121, 26)
        Me.cmbAutoPlace.TabIndex = 26
        Me.cmbAutoPlace.ZColumnName = "auto_place"
        Me.cmbAutoPlace.ZComboBoxId = 2
        Me.cmbAutoPlace.ZControlId = 0
        Me.cmbAutoPlace.ZDataType = "String"
        Me.cmbAutoPlace.ZIsKey = False
        Me.cmbAutoPlace.ZTableName = Nothing
        '
        'txtInsured
        '
        Me.txtInsured.BackColor = System.Drawing.Color.White
        Me.txtInsured.EnableSpellChecking = False
        Me.txtInsured.Location = New System.Drawing.Point(116, 63)
        Me.txtInsured.MaxLength = 15
        Me.txtInsured.Name = "txtInsured"
        Me.txtInsured.ReadOnly = True
        Me.txtInsured.Size = New System.Drawing.Size(311, 24)
        Me.txtInsured.TabIndex = 3
        Me.txtInsured.Z_Val_FieldReference = Nothing
        Me.txtInsured.Z_Val_MaskEdit = ""
        Me.txtInsured.Z_Val_RegExPattern = CType(0, melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes)
        Me.txtInsured.Z_Val_Required = False
        Me.txtInsured.Z_Val_ShowErrorIcon = False
        Me.txtInsured.Z_Val_ValidationMode = CType(0, melralin.Solutions.swWindowControls.swTextBox.ValidationModes)
        Me.txtInsured.Z_Val_ValidText = Nothing
        Me.txtInsured.ZColumnName = ""
        Me.txtInsured.ZControlId = 0
        Me.txtInsured.ZDataType = Nothing
        Me.txtInsured.ZIsKey = False
        Me.txtInsured.ZNotesMiscKey = False
        Me.txtInsured.ZScreenPartId = 0
        Me.txtInsured.ZTableName = Nothing
        '
        'txtInsuredType
        '
        Me.txtInsuredType.EnableSpellChecking = False
        Me.txtInsuredType.Location = New System.Drawing.Point(330, 63)
        Me.txtInsuredType.MaxLength = 15
        Me.txtInsuredType.Name = "txtInsuredType"
        Me.txtInsuredType.Size = New System.Drawing.Size(87, 24)
        Me.txtInsuredType.TabIndex = 51
        Me.txtInsuredType.WordWrap = False
        Me.txtInsuredType.Z_Val_FieldReference = Nothing
        Me.txtInsuredType.Z_Val_MaskEdit = ""
        Me.txtInsuredType.Z_Val_RegExPattern = CType(0, melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes)
        Me.txtInsuredType.Z_Val_Required = False
        Me.txtInsuredType.Z_Val_ShowErrorIcon = False
        Me.txtInsuredType.Z_Val_ValidationMode = CType(0, melralin.Solutions.swWindowControls.swTextBox.ValidationModes)
        Me.txtInsuredType.Z_Val_ValidText = ""
        Me.txtInsuredType.ZColumnName = "insured_type"
        Me.txtInsuredType.ZControlId = 0
        Me.txtInsuredType.ZDataType = Nothing
        Me.txtInsuredType.ZIsKey = False
        Me.txtInsuredType.ZNotesMiscKey = False
        Me.txtInsuredType.ZScreenPartId = 0
        Me.txtInsuredType.ZTableName = Nothing
        '
        'txtInsuredId
        '
        Me.txtInsuredId.EnableSpellChecking = False
        Me.txtInsuredId.Location = New System.Drawing.Point(226, 63)
        Me.txtInsuredId.MaxLength = 15
        Me.txtInsuredId.Name = "txtInsuredId"
        Me.txtInsuredId.Size = New System.Drawing.Size(87, 24)
        Me.txtInsuredId.TabIndex = 50
        Me.txtInsuredId.WordWrap = False
        Me.txtInsuredId.Z_Val_FieldReference = Nothing
        Me.txtInsuredId.Z_Val_MaskEdit = ""
        Me.txtInsuredId.Z_Val_RegExPattern = CType(0, melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes)
        Me.txtInsuredId.Z_Val_Required = False
        Me.txtInsuredId.Z_Val_ShowErrorIcon = False
        Me.txtInsuredId.Z_Val_ValidationMode = CType(0, melralin.Solutions.swWindowControls.swTextBox.ValidationModes)
        Me.txtInsuredId.Z_Val_ValidText = ""
        Me.txtInsuredId.ZColumnName = "insured_id"
        Me.txtInsuredId.ZControlId = 0
        Me.txtInsuredId.ZDataType = "Number"
        Me.txtInsuredId.ZIsKey = False
        Me.txtInsuredId.ZNotesMiscKey = False
        Me.txtInsuredId.ZScreenPartId = 0
        Me.txtInsuredId.ZTableName = Nothing
        '
        'pbGetInsured1
        '
        Me.pbGetInsured1.Location = New System.Drawing.Point(469, 62)
        Me.pbGetInsured1.Name = "pbGetInsured1"
        Me.pbGetInsured1.Size = New System.Drawing.Size(151, 26)
        Me.pbGetInsured1.TabIndex = 4
        Me.pbGetInsured1.Text = "Get Insured"
        Me.pbGetInsured1.ZControlId = 0
        '
        'txtCopay
        '
        Me.txtCopay.EnableSpellChecking = False
        Me.txtCopay.Location = New System.Drawing.Point(116, 245)
        Me.txtCopay.MaxLength = 15
        Me.txtCopay.Name = "txtCopay"
        Me.txtCopay.Size = New System.Drawing.Size(87, 24)
        Me.txtCopay.TabIndex = 27
        Me.txtCopay.Z_Val_FieldReference = Nothing
        Me.txtCopay.Z_Val_MaskEdit = ""
        Me.txtCopay.Z_Val_RegExPattern = CType(0, melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes)
        Me.txtCopay.Z_Val_Required = False
        Me.txtCopay.Z_Val_ShowErrorIcon = False
        Me.txtCopay.Z_Val_ValidationMode = CType(1, melralin.Solutions.swWindowControls.swTextBox.ValidationModes)
        Me.txtCopay.Z_Val_ValidText = "0123456789."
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
        Me.SwLabel61.Location = New System.Drawing.Point(7, 245)
        Me.SwLabel61.Name = "SwLabel61"
        Me.SwLabel61.Size = New System.Drawing.Size(69, 24)
        Me.SwLabel61.TabIndex = 47
        Me.SwLabel61.Text = "Copay:"
        Me.SwLabel61.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel61.ZControlId = 0
        '
        'SwLabel60
        '
        Me.SwLabel60.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel60.Location = New System.Drawing.Point(316, 215)
        Me.SwLabel60.Name = "SwLabel60"
        Me.SwLabel60.Size = New System.Drawing.Size(112, 24)
        Me.SwLabel60.TabIndex = 21
        Me.SwLabel60.Text = "Ins Thru Date:"
        Me.SwLabel60.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel60.ZControlId = 0
        '
        'dtpInsThruDt
        '
        Me.dtpInsThruDt.Checked = False
        Me.dtpInsThruDt.Location = New System.Drawing.Point(443, 213)
        Me.dtpInsThruDt.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpInsThruDt.Name = "dtpInsThruDt"
        Me.dtpInsThruDt.ShowCheckBox = True
        Me.dtpInsThruDt.Size = New System.Drawing.Size(245, 24)
        Me.dtpInsThruDt.TabIndex = 22
        Me.dtpInsThruDt.ZColumnName = "ins_thru_dt"
        Me.dtpInsThruDt.ZControlId = 0
        Me.dtpInsThruDt.ZIsKey = False
        Me.dtpInsThruDt.ZTableName = Nothing
        '
        'txtClaimNo
        '
        Me.txtClaimNo.EnableSpellChecking = False
        Me.txtClaimNo.Location = New System.Drawing.Point(116, 156)
        Me.txtClaimNo.MaxLength = 25
        Me.txtClaimNo.Name = "txtClaimNo"
        Me.txtClaimNo.Size = New System.Drawing.Size(181, 24)
        Me.txtClaimNo.TabIndex = 20
        Me.txtClaimNo.Z_Val_FieldReference = Nothing
        Me.txtClaimNo.Z_Val_MaskEdit = ""
        Me.txtClaimNo.Z_Val_RegExPattern = CType(0, melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes)
        Me.txtClaimNo.Z_Val_Required = False
        Me.txtClaimNo.Z_Val_ShowErrorIcon = False
        Me.txtClaimNo.Z_Val_ValidationMode = CType(0, melralin.Solutions.swWindowControls.swTextBox.ValidationModes)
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
        Me.SwLabel59.Location = New System.Drawing.Point(6, 156)
        Me.SwLabel59.Name = "SwLabel59"
        Me.SwLabel59.Size = New System.Drawing.Size(88, 24)
        Me.SwLabel59.TabIndex = 19
        Me.SwLabel59.Text = "Claim #:"
        Me.SwLabel59.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel59.ZControlId = 0
        '
        'SwLabel58
        '
        Me.SwLabel58.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel58.Location = New System.Drawing.Point(316, 154)
        Me.SwLabel58.Name = "SwLabel58"
        Me.SwLabel58.Size = New System.Drawing.Size(130, 24)
        Me.SwLabel58.TabIndex = 15
        Me.SwLabel58.Text = "Signature on File:"
        Me.SwLabel58.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel58.ZControlId = 0
        '
        'dtpSignatureOnFile
        '
        Me.dtpSignatureOnFile.Checked = False
        Me.dtpSignatureOnFile.Location = New System.Drawing.Point(443, 154)
        Me.dtpSignatureOnFile.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpSignatureOnFile.Name = "dtpSignatureOnFile"
        Me.dtpSignatureOnFile.ShowCheckBox = True
        Me.dtpSignatureOnFile.Size = New System.Drawing.Size(245, 24)
        Me.dtpSignatureOnFile.TabIndex = 16
        Me.dtpSignatureOnFile.ZColumnName = "insur_signature_dt"
        Me.dtpSignatureOnFile.ZControlId = 0
        Me.dtpSignatureOnFile.ZIsKey = False
        Me.dtpSignatureOnFile.ZTableName = Nothing
        '
        'SwLabel56
        '
        Me.SwLabel56.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel56.Location = New System.Drawing.Point(7, 63)
        Me.SwLabel56.Name = "SwLabel56"
        Me.SwLabel56.Size = New System.Drawing.Size(85, 24)
        Me.SwLabel56.TabIndex = 2
        Me.SwLabel56.Text = "Insured:"
        Me.SwLabel56.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel56.ZControlId = 0
        '
        'cbReleaseSignature
        '
        Me.cbReleaseSignature.BackColor = System.Drawing.Color.Transparent
        Me.cbReleaseSignature.Location = New System.Drawing.Point(319, 184)
        Me.cbReleaseSignature.Name = "cbReleaseSignature"
        Me.cbReleaseSignature.Size = New System.Drawing.Size(245, 25)
        Me.cbReleaseSignature.TabIndex = 18
        Me.cbReleaseSignature.Text = "Release of Funds Signature"
        Me.cbReleaseSignature.UseVisualStyleBackColor = False
        Me.cbReleaseSignature.ZCheckedColor = Nothing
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
        Me.cbAcceptAssignment.Location = New System.Drawing.Point(10, 184)
        Me.cbAcceptAssignment.Name = "cbAcceptAssignment"
        Me.cbAcceptAssignment.Size = New System.Drawing.Size(183, 25)
        Me.cbAcceptAssignment.TabIndex = 17
        Me.cbAcceptAssignment.Text = "Accept Assignment"
        Me.cbAcceptAssignment.UseVisualStyleBackColor = False
        Me.cbAcceptAssignment.ZCheckedColor = Nothing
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
        Me.SwLabel55.Location = New System.Drawing.Point(316, 93)
        Me.SwLabel55.Name = "SwLabel55"
        Me.SwLabel55.Size = New System.Drawing.Size(112, 24)
        Me.SwLabel55.TabIndex = 11
        Me.SwLabel55.Text = "Effective Date:"
        Me.SwLabel55.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel55.ZControlId = 0
        '
        'dtpInsEffectiveDt
        '
        Me.dtpInsEffectiveDt.Checked = False
        Me.dtpInsEffectiveDt.Location = New System.Drawing.Point(443, 95)
        Me.dtpInsEffectiveDt.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpInsEffectiveDt.Name = "dtpInsEffectiveDt"
        Me.dtpInsEffectiveDt.ShowCheckBox = True
        Me.dtpInsEffectiveDt.Size = New System.Drawing.Size(245, 24)
        Me.dtpInsEffectiveDt.TabIndex = 12
        Me.dtpInsEffectiveDt.ZColumnName = "insur_effective_dt"
        Me.dtpInsEffectiveDt.ZControlId = 0
        Me.dtpInsEffectiveDt.ZIsKey = False
        Me.dtpInsEffectiveDt.ZTableName = Nothing
        '
        'txtGroupName
        '
        Me.txtGroupName.EnableSpellChecking = False
        Me.txtGroupName.Location = New System.Drawing.Point(443, 124)
        Me.txtGroupName.MaxLength = 40
        Me.txtGroupName.Name = "txtGroupName"
        Me.txtGroupName.Size = New System.Drawing.Size(245, 24)
        Me.txtGroupName.TabIndex = 14
        Me.txtGroupName.Z_Val_FieldReference = Nothing
        Me.txtGroupName.Z_Val_MaskEdit = ""
        Me.txtGroupName.Z_Val_RegExPattern = CType(0, melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes)
        Me.txtGroupName.Z_Val_Required = False
        Me.txtGroupName.Z_Val_ShowErrorIcon = False
        Me.txtGroupName.Z_Val_ValidationMode = CType(0, melralin.Solutions.swWindowControls.swTextBox.ValidationModes)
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
        Me.SwLabel54.Location = New System.Drawing.Point(316, 124)
        Me.SwLabel54.Name = "SwLabel54"
        Me.SwLabel54.Size = New System.Drawing.Size(102, 24)
        Me.SwLabel54.TabIndex = 13
        Me.SwLabel54.Text = "Group Name:"
        Me.SwLabel54.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel54.ZControlId = 0
        '
        'txtGroupNo
        '
        Me.txtGroupNo.EnableSpellChecking = False
        Me.txtGroupNo.Location = New System.Drawing.Point(116, 124)
        Me.txtGroupNo.MaxLength = 15
        Me.txtGroupNo.Name = "txtGroupNo"
        Me.txtGroupNo.Size = New System.Drawing.Size(181, 24)
        Me.txtGroupNo.TabIndex = 8
        Me.txtGroupNo.Z_Val_FieldReference = Nothing
        Me.txtGroupNo.Z_Val_MaskEdit = ""
        Me.txtGroupNo.Z_Val_RegExPattern = CType(0, melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes)
        Me.txtGroupNo.Z_Val_Required = False
        Me.txtGroupNo.Z_Val_ShowErrorIcon = False
        Me.txtGroupNo.Z_Val_ValidationMode = CType(0, melralin.Solutions.swWindowControls.swTextBox.ValidationModes)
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
        Me.SwLabel52.Location = New System.Drawing.Point(7, 124)
        Me.SwLabel52.Name = "SwLabel52"
        Me.SwLabel52.Size = New System.Drawing.Size(72, 24)
        Me.SwLabel52.TabIndex = 7
        Me.SwLabel52.Text = "Group #:"
        Me.SwLabel52.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel52.ZControlId = 0
        '
        'SwLabel53
        '
        Me.SwLabel53.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel53.Location = New System.Drawing.Point(7, 93)
        Me.SwLabel53.Name = "SwLabel53"
        Me.SwLabel53.Size = New System.Drawing.Size(85, 24)
        Me.SwLabel53.TabIndex = 5
        Me.SwLabel53.Text = "Policy #:"
        Me.SwLabel53.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel53.ZControlId = 0
        '
        'txtPolicy
        '
        Me.txtPolicy.EnableSpellChecking = False
        Me.txtPolicy.Location = New System.Drawing.Point(116, 93)
        Me.txtPolicy.MaxLength = 20
        Me.txtPolicy.Name = "txtPolicy"
        Me.txtPolicy.Size = New System.Drawing.Size(181, 24)
        Me.txtPolicy.TabIndex = 6
        Me.txtPolicy.Z_Val_FieldReference = Nothing
        Me.txtPolicy.Z_Val_MaskEdit = ""
        Me.txtPolicy.Z_Val_RegExPattern = CType(0, melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes)
        Me.txtPolicy.Z_Val_Required = False
        Me.txtPolicy.Z_Val_ShowErrorIcon = False
        Me.txtPolicy.Z_Val_ValidationMode = CType(0, melralin.Solutions.swWindowControls.swTextBox.ValidationModes)
        Me.txtPolicy.Z_Val_ValidText = Nothing
        Me.txtPolicy.ZColumnName = "insur_policy_no"
        Me.txtPolicy.ZControlId = 0
        Me.txtPolicy.ZDataType = Nothing
        Me.txtPolicy.ZIsKey = False
        Me.txtPolicy.ZNotesMiscKey = False
        Me.txtPolicy.ZScreenPartId = 0
        Me.txtPolicy.ZTableName = Nothing
        '
        'cmbRelationToIns
        '
        Me.cmbRelationToIns.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRelationToIns.Location = New System.Drawing.Point(182, 20)
        Me.cmbRelationToIns.Name = "cmbRelationToIns"
        Me.cmbRelationToIns.Size = New System.Drawing.Size(115, 26)
        Me.cmbRelationToIns.TabIndex = 1
        Me.cmbRelationToIns.ZColumnName = "insur_rel_to_patient"
        Me.cmbRelationToIns.ZComboBoxId = -91
        Me.cmbRelationToIns.ZControlId = 0
        Me.cmbRelationToIns.ZDataType = ""
        Me.cmbRelationToIns.ZIsKey = False
        Me.cmbRelationToIns.ZTableName = Nothing
        '
        'SwLabel51
        '
        Me.SwLabel51.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel51.Location = New System.Drawing.Point(7, 20)
        Me.SwLabel51.Name = "SwLabel51"
        Me.SwLabel51.Size = New System.Drawing.Size(169, 24)
        Me.SwLabel51.TabIndex = 0
        Me.SwLabel51.Text = "Relationship to Insured:"
        Me.SwLabel51.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel51.ZControlId = 0
        '
        'gbDetails2
        '
        Me.gbDetails2.BackColor = System.Drawing.SystemColors.Control
        Me.gbDetails2.Controls.Add(Me.cmbMedicareInsTypeCode2)
        Me.gbDetails2.Controls.Add(Me.lblMedicareType2)
        Me.gbDetails2.Controls.Add(Me.txtCoverage2)
        Me.gbDetails2.Controls.Add(Me.SwLabel96)
        Me.gbDetails2.Controls.Add(Me.cmbPayType2)
        Me.gbDetails2.Controls.Add(Me.txtDeductible2)
        Me.gbDetails2.Controls.Add(Me.SwLabel97)
        Me.gbDetails2.Controls.Add(Me.SwLabel98)
        Me.gbDetails2.Controls.Add(Me.SwLabel89)
        Me.gbDetails2.Controls.Add(Me.cmbAutoPlace2)
        Me.gbDetails2.Controls.Add(Me.txtInsured2)
        Me.gbDetails2.Controls.Add(Me.txtInsuredType2)
        Me.gbDetails2.Controls.Add(Me.txtInsuredId2)
        Me.gbDetails2.Controls.Add(Me.pbGetInsured2)
        Me.gbDetails2.Controls.Add(Me.txtCopay2)
        Me.gbDetails2.Controls.Add(Me.SwLabel17)
        Me.gbDetails2.Controls.Add(Me.SwLabel19)
        Me.gbDetails2.Controls.Add(Me.dtpInsThruDt2)
        Me.gbDetails2.Controls.Add(Me.txtClaimNo2)
        Me.gbDetails2.Controls.Add(Me.SwLabel20)
        Me.gbDetails2.Controls.Add(Me.SwLabel42)
        Me.gbDetails2.Controls.Add(Me.dtpSignatureOnFile2)
        Me.gbDetails2.Controls.Add(Me.SwLabel45)
        Me.gbDetails2.Controls.Add(Me.cbReleaseSignature2)
        Me.gbDetails2.Controls.Add(Me.cbAcceptAssignment2)
        Me.gbDetails2.Controls.Add(Me.SwLabel62)
        Me.gbDetails2.Controls.Add(Me.dtpInsEffectiveDt2)
        Me.gbDetails2.Controls.Add(Me.txtGroupName2)
        Me.gbDetails2.Controls.Add(Me.SwLabel63)
        Me.gbDetails2.Controls.Add(Me.txtGroupNo2)
        Me.gbDetails2.Controls.Add(Me.SwLabel64)
        Me.gbDetails2.Controls.Add(Me.SwLabel65)
        Me.gbDetails2.Controls.Add(Me.txtPolicy2)
        Me.gbDetails2.Controls.Add(Me.cmbRelationToIns2)
        Me.gbDetails2.Controls.Add(Me.SwLabel66)
        Me.gbDetails2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbDetails2.Location = New System.Drawing.Point(3, 155)
        Me.gbDetails2.Name = "gbDetails2"
        Me.gbDetails2.Size = New System.Drawing.Size(694, 381)
        Me.gbDetails2.TabIndex = 1
        Me.gbDetails2.TabStop = False
        Me.gbDetails2.Text = "Details 2"
        '
        'cmbMedicareInsTypeCode2
        '
        Me.cmbMedicareInsTypeCode2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMedicareInsTypeCode2.Location = New System.Drawing.Point(379, 20)
        Me.cmbMedicareInsTypeCode2.Name = "cmbMedicareInsTypeCode2"
        Me.cmbMedicareInsTypeCode2.Size = New System.Drawing.Size(309, 26)
        Me.cmbMedicareInsTypeCode2.TabIndex = 63
        Me.cmbMedicareInsTypeCode2.ZColumnName = "medicare_ins_type_code2"
        Me.cmbMedicareInsTypeCode2.ZComboBoxId = 82
        Me.cmbMedicareInsTypeCode2.ZControlId = 0
        Me.cmbMedicareInsTypeCode2.ZDataType = ""
        Me.cmbMedicareInsTypeCode2.ZIsKey = False
        Me.cmbMedicareInsTypeCode2.ZTableName = Nothing
        '
        'lblMedicareType2
        '
        Me.lblMedicareType2.BackColor = System.Drawing.Color.Transparent
        Me.lblMedicareType2.Location = New System.Drawing.Point(269, 20)
        Me.lblMedicareType2.Name = "lblMedicareType2"
        Me.lblMedicareType2.Size = New System.Drawing.Size(118, 24)
        Me.lblMedicareType2.TabIndex = 64
        Me.lblMedicareType2.Text = "Medicare Type:"
        Me.lblMedicareType2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMedicareType2.ZControlId = 0
        '
        'txtCoverage2
        '
        Me.txtCoverage2.EnableSpellChecking = False
        Me.txtCoverage2.Location = New System.Drawing.Point(443, 244)
        Me.txtCoverage2.MaxLength = 15
        Me.txtCoverage2.Name = "txtCoverage2"
        Me.txtCoverage2.Size = New System.Drawing.Size(87, 24)
        Me.txtCoverage2.TabIndex = 15
        Me.txtCoverage2.Z_Val_FieldReference = Nothing
        Me.txtCoverage2.Z_Val_MaskEdit = ""
        Me.txtCoverage2.Z_Val_RegExPattern = CType(0, melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes)
        Me.txtCoverage2.Z_Val_Required = False
        Me.txtCoverage2.Z_Val_ShowErrorIcon = False
        Me.txtCoverage2.Z_Val_ValidationMode = CType(1, melralin.Solutions.swWindowControls.swTextBox.ValidationModes)
        Me.txtCoverage2.Z_Val_ValidText = "0123456789."
        Me.txtCoverage2.ZColumnName = "coverage_percent2"
        Me.txtCoverage2.ZControlId = 0
        Me.txtCoverage2.ZDataType = "Decimal"
        Me.txtCoverage2.ZIsKey = False
        Me.txtCoverage2.ZNotesMiscKey = False
        Me.txtCoverage2.ZScreenPartId = 0
        Me.txtCoverage2.ZTableName = Nothing
        '
        'SwLabel96
        '
        Me.SwLabel96.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel96.Location = New System.Drawing.Point(7, 215)
        Me.SwLabel96.Name = "SwLabel96"
        Me.SwLabel96.Size = New System.Drawing.Size(102, 24)
        Me.SwLabel96.TabIndex = 62
        Me.SwLabel96.Text = "Pay Type:"
        Me.SwLabel96.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel96.ZControlId = 0
        '
        'cmbPayType2
        '
        Me.cmbPayType2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPayType2.Location = New System.Drawing.Point(116, 215)
        Me.cmbPayType2.Name = "cmbPayType2"
        Me.cmbPayType2.Size = New System.Drawing.Size(181, 26)
        Me.cmbPayType2.TabIndex = 12
        Me.cmbPayType2.ZColumnName = "pay_type2"
        Me.cmbPayType2.ZComboBoxId = -93
        Me.cmbPayType2.ZControlId = 0
        Me.cmbPayType2.ZDataType = "String"
        Me.cmbPayType2.ZIsKey = False
        Me.cmbPayType2.ZTableName = Nothing
        '
        'txtDeductible2
        '
        Me.txtDeductible2.EnableSpellChecking = False
    End Sub

End Class
