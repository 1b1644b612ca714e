Partial Public Class PatientCasesEdit
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        '
        'txtDeductible2
        '
        Me.txtDeductible2.Location = New System.Drawing.Point(116, 275)
        Me.txtDeductible2.MaxLength = 15
        Me.txtDeductible2.Name = "txtDeductible2"
        Me.txtDeductible2.Size = New System.Drawing.Size(87, 24)
        Me.txtDeductible2.TabIndex = 16
        Me.txtDeductible2.Z_Val_FieldReference = Nothing
        Me.txtDeductible2.Z_Val_MaskEdit = ""
        Me.txtDeductible2.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtDeductible2.Z_Val_Required = False
        Me.txtDeductible2.Z_Val_ShowErrorIcon = False
        Me.txtDeductible2.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.AllowList
        Me.txtDeductible2.Z_Val_ValidText = "0123456789."
        Me.txtDeductible2.ZColumnName = "deductible2"
        Me.txtDeductible2.ZControlId = 0
        Me.txtDeductible2.ZDataType = "Decimal"
        Me.txtDeductible2.ZIsKey = False
        Me.txtDeductible2.ZNotesMiscKey = False
        Me.txtDeductible2.ZScreenPartId = 0
        Me.txtDeductible2.ZTableName = Nothing
        '
        'SwLabel97
        '
        Me.SwLabel97.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel97.Location = New System.Drawing.Point(7, 275)
        Me.SwLabel97.Name = "SwLabel97"
        Me.SwLabel97.Size = New System.Drawing.Size(103, 24)
        Me.SwLabel97.TabIndex = 61
        Me.SwLabel97.Text = "Deductible:"
        Me.SwLabel97.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel97.ZControlId = 0
        '
        'SwLabel98
        '
        Me.SwLabel98.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel98.Location = New System.Drawing.Point(317, 245)
        Me.SwLabel98.Name = "SwLabel98"
        Me.SwLabel98.Size = New System.Drawing.Size(109, 24)
        Me.SwLabel98.TabIndex = 60
        Me.SwLabel98.Text = "Coverage %:"
        Me.SwLabel98.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel98.ZControlId = 0
        '
        'SwLabel89
        '
        Me.SwLabel89.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel89.Location = New System.Drawing.Point(316, 273)
        Me.SwLabel89.Name = "SwLabel89"
        Me.SwLabel89.Size = New System.Drawing.Size(91, 24)
        Me.SwLabel89.TabIndex = 54
        Me.SwLabel89.Text = "Auto Place:"
        Me.SwLabel89.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel89.ZControlId = 0
        '
        'cmbAutoPlace2
        '
        Me.cmbAutoPlace2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAutoPlace2.Location = New System.Drawing.Point(444, 273)
        Me.cmbAutoPlace2.Name = "cmbAutoPlace2"
        Me.cmbAutoPlace2.Size = New System.Drawing.Size(110, 26)
        Me.cmbAutoPlace2.TabIndex = 13
        Me.cmbAutoPlace2.ZColumnName = "auto_place2"
        Me.cmbAutoPlace2.ZComboBoxId = 2
        Me.cmbAutoPlace2.ZControlId = 0
        Me.cmbAutoPlace2.ZDataType = "String"
        Me.cmbAutoPlace2.ZIsKey = False
        Me.cmbAutoPlace2.ZTableName = Nothing
        '
        'txtInsured2
        '
        Me.txtInsured2.BackColor = System.Drawing.Color.White
        Me.txtInsured2.EnableSpellChecking = False
        Me.txtInsured2.Location = New System.Drawing.Point(116, 63)
        Me.txtInsured2.MaxLength = 15
        Me.txtInsured2.Name = "txtInsured2"
        Me.txtInsured2.ReadOnly = True
        Me.txtInsured2.Size = New System.Drawing.Size(311, 24)
        Me.txtInsured2.TabIndex = 1
        Me.txtInsured2.Z_Val_FieldReference = Nothing
        Me.txtInsured2.Z_Val_MaskEdit = ""
        Me.txtInsured2.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtInsured2.Z_Val_Required = False
        Me.txtInsured2.Z_Val_ShowErrorIcon = False
        Me.txtInsured2.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtInsured2.Z_Val_ValidText = Nothing
        Me.txtInsured2.ZColumnName = ""
        Me.txtInsured2.ZControlId = 0
        Me.txtInsured2.ZDataType = Nothing
        Me.txtInsured2.ZIsKey = False
        Me.txtInsured2.ZNotesMiscKey = False
        Me.txtInsured2.ZScreenPartId = 0
        Me.txtInsured2.ZTableName = Nothing
        '
        'txtInsuredType2
        '
        Me.txtInsuredType2.EnableSpellChecking = False
        Me.txtInsuredType2.Location = New System.Drawing.Point(331, 63)
        Me.txtInsuredType2.MaxLength = 15
        Me.txtInsuredType2.Name = "txtInsuredType2"
        Me.txtInsuredType2.Size = New System.Drawing.Size(87, 24)
        Me.txtInsuredType2.TabIndex = 53
        Me.txtInsuredType2.Z_Val_FieldReference = Nothing
        Me.txtInsuredType2.Z_Val_MaskEdit = ""
        Me.txtInsuredType2.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtInsuredType2.Z_Val_Required = False
        Me.txtInsuredType2.Z_Val_ShowErrorIcon = False
        Me.txtInsuredType2.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtInsuredType2.Z_Val_ValidText = ""
        Me.txtInsuredType2.ZColumnName = "insured_type2"
        Me.txtInsuredType2.ZControlId = 0
        Me.txtInsuredType2.ZDataType = Nothing
        Me.txtInsuredType2.ZIsKey = False
        Me.txtInsuredType2.ZNotesMiscKey = False
        Me.txtInsuredType2.ZScreenPartId = 0
        Me.txtInsuredType2.ZTableName = Nothing
        '
        'txtInsuredId2
        '
        Me.txtInsuredId2.EnableSpellChecking = False
        Me.txtInsuredId2.Location = New System.Drawing.Point(224, 63)
        Me.txtInsuredId2.MaxLength = 15
        Me.txtInsuredId2.Name = "txtInsuredId2"
        Me.txtInsuredId2.Size = New System.Drawing.Size(87, 24)
        Me.txtInsuredId2.TabIndex = 52
        Me.txtInsuredId2.Z_Val_FieldReference = Nothing
        Me.txtInsuredId2.Z_Val_MaskEdit = ""
        Me.txtInsuredId2.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtInsuredId2.Z_Val_Required = False
        Me.txtInsuredId2.Z_Val_ShowErrorIcon = False
        Me.txtInsuredId2.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtInsuredId2.Z_Val_ValidText = ""
        Me.txtInsuredId2.ZColumnName = "insured_id2"
        Me.txtInsuredId2.ZControlId = 0
        Me.txtInsuredId2.ZDataType = "Number"
        Me.txtInsuredId2.ZIsKey = False
        Me.txtInsuredId2.ZNotesMiscKey = False
        Me.txtInsuredId2.ZScreenPartId = 0
        Me.txtInsuredId2.ZTableName = Nothing
        '
        'pbGetInsured2
        '
        Me.pbGetInsured2.Location = New System.Drawing.Point(469, 62)
        Me.pbGetInsured2.Name = "pbGetInsured2"
        Me.pbGetInsured2.Size = New System.Drawing.Size(151, 26)
        Me.pbGetInsured2.TabIndex = 50
        Me.pbGetInsured2.Text = "Get Insured"
        Me.pbGetInsured2.ZControlId = 0
        '
        'txtCopay2
        '
        Me.txtCopay2.EnableSpellChecking = False
        Me.txtCopay2.Location = New System.Drawing.Point(116, 245)
        Me.txtCopay2.MaxLength = 15
        Me.txtCopay2.Name = "txtCopay2"
        Me.txtCopay2.Size = New System.Drawing.Size(87, 24)
        Me.txtCopay2.TabIndex = 14
        Me.txtCopay2.Z_Val_FieldReference = Nothing
        Me.txtCopay2.Z_Val_MaskEdit = ""
        Me.txtCopay2.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtCopay2.Z_Val_Required = False
        Me.txtCopay2.Z_Val_ShowErrorIcon = False
        Me.txtCopay2.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.AllowList
        Me.txtCopay2.Z_Val_ValidText = "0123456789"
        Me.txtCopay2.ZColumnName = "insur_copay2"
        Me.txtCopay2.ZControlId = 0
        Me.txtCopay2.ZDataType = Nothing
        Me.txtCopay2.ZIsKey = False
        Me.txtCopay2.ZNotesMiscKey = False
        Me.txtCopay2.ZScreenPartId = 0
        Me.txtCopay2.ZTableName = Nothing
        '
        'SwLabel17
        '
        Me.SwLabel17.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel17.Location = New System.Drawing.Point(7, 245)
        Me.SwLabel17.Name = "SwLabel17"
        Me.SwLabel17.Size = New System.Drawing.Size(69, 24)
        Me.SwLabel17.TabIndex = 47
        Me.SwLabel17.Text = "Copay:"
        Me.SwLabel17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel17.ZControlId = 0
        '
        'SwLabel19
        '
        Me.SwLabel19.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel19.Location = New System.Drawing.Point(316, 215)
        Me.SwLabel19.Name = "SwLabel19"
        Me.SwLabel19.Size = New System.Drawing.Size(112, 24)
        Me.SwLabel19.TabIndex = 46
        Me.SwLabel19.Text = "Ins Thru Date:"
        Me.SwLabel19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel19.ZControlId = 0
        '
        'dtpInsThruDt2
        '
        Me.dtpInsThruDt2.Checked = False
        Me.dtpInsThruDt2.Location = New System.Drawing.Point(443, 213)
        Me.dtpInsThruDt2.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpInsThruDt2.Name = "dtpInsThruDt2"
        Me.dtpInsThruDt2.ShowCheckBox = True
        Me.dtpInsThruDt2.Size = New System.Drawing.Size(245, 24)
        Me.dtpInsThruDt2.TabIndex = 11
        Me.dtpInsThruDt2.ZColumnName = "ins_thru_dt2"
        Me.dtpInsThruDt2.ZControlId = 0
        Me.dtpInsThruDt2.ZIsKey = False
        Me.dtpInsThruDt2.ZTableName = Nothing
        '
        'txtClaimNo2
        '
        Me.txtClaimNo2.EnableSpellChecking = False
        Me.txtClaimNo2.Location = New System.Drawing.Point(116, 154)
        Me.txtClaimNo2.MaxLength = 25
        Me.txtClaimNo2.Name = "txtClaimNo2"
        Me.txtClaimNo2.Size = New System.Drawing.Size(181, 24)
        Me.txtClaimNo2.TabIndex = 10
        Me.txtClaimNo2.Z_Val_FieldReference = Nothing
        Me.txtClaimNo2.Z_Val_MaskEdit = ""
        Me.txtClaimNo2.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtClaimNo2.Z_Val_Required = False
        Me.txtClaimNo2.Z_Val_ShowErrorIcon = False
        Me.txtClaimNo2.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtClaimNo2.Z_Val_ValidText = Nothing
        Me.txtClaimNo2.ZColumnName = "insur_claim_no2"
        Me.txtClaimNo2.ZControlId = 0
        Me.txtClaimNo2.ZDataType = Nothing
        Me.txtClaimNo2.ZIsKey = False
        Me.txtClaimNo2.ZNotesMiscKey = False
        Me.txtClaimNo2.ZScreenPartId = 0
        Me.txtClaimNo2.ZTableName = Nothing
        '
        'SwLabel20
        '
        Me.SwLabel20.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel20.Location = New System.Drawing.Point(7, 154)
        Me.SwLabel20.Name = "SwLabel20"
        Me.SwLabel20.Size = New System.Drawing.Size(88, 24)
        Me.SwLabel20.TabIndex = 43
        Me.SwLabel20.Text = "Claim #:"
        Me.SwLabel20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel20.ZControlId = 0
        '
        'SwLabel42
        '
        Me.SwLabel42.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel42.Location = New System.Drawing.Point(316, 154)
        Me.SwLabel42.Name = "SwLabel42"
        Me.SwLabel42.Size = New System.Drawing.Size(130, 24)
        Me.SwLabel42.TabIndex = 42
        Me.SwLabel42.Text = "Signature on File:"
        Me.SwLabel42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel42.ZControlId = 0
        '
        'dtpSignatureOnFile2
        '
        Me.dtpSignatureOnFile2.Checked = False
        Me.dtpSignatureOnFile2.Location = New System.Drawing.Point(443, 154)
        Me.dtpSignatureOnFile2.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpSignatureOnFile2.Name = "dtpSignatureOnFile2"
        Me.dtpSignatureOnFile2.ShowCheckBox = True
        Me.dtpSignatureOnFile2.Size = New System.Drawing.Size(245, 24)
        Me.dtpSignatureOnFile2.TabIndex = 7
        Me.dtpSignatureOnFile2.ZColumnName = "insur_signature_dt2"
        Me.dtpSignatureOnFile2.ZControlId = 0
        Me.dtpSignatureOnFile2.ZIsKey = False
        Me.dtpSignatureOnFile2.ZTableName = Nothing
        '
        'SwLabel45
        '
        Me.SwLabel45.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel45.Location = New System.Drawing.Point(7, 63)
        Me.SwLabel45.Name = "SwLabel45"
        Me.SwLabel45.Size = New System.Drawing.Size(85, 24)
        Me.SwLabel45.TabIndex = 37
        Me.SwLabel45.Text = "Insured:"
        Me.SwLabel45.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel45.ZControlId = 0
        '
        'cbReleaseSignature2
        '
        Me.cbReleaseSignature2.BackColor = System.Drawing.Color.Transparent
        Me.cbReleaseSignature2.Location = New System.Drawing.Point(319, 184)
        Me.cbReleaseSignature2.Name = "cbReleaseSignature2"
        Me.cbReleaseSignature2.Size = New System.Drawing.Size(245, 25)
        Me.cbReleaseSignature2.TabIndex = 9
        Me.cbReleaseSignature2.Text = "Release of Funds Signature"
        Me.cbReleaseSignature2.UseVisualStyleBackColor = False
        Me.cbReleaseSignature2.ZCheckedColor = Melralin.Solutions.swWindowControls.swCheckBox.CheckedColors.Green
        Me.cbReleaseSignature2.ZColumnName = "insur_release_funds2"
        Me.cbReleaseSignature2.ZControlId = 0
        Me.cbReleaseSignature2.ZDatabaseValue = Nothing
        Me.cbReleaseSignature2.ZIsKey = False
        Me.cbReleaseSignature2.ZSaveValue = "Y"
        Me.cbReleaseSignature2.ZTableName = Nothing
        '
        'cbAcceptAssignment2
        '
        Me.cbAcceptAssignment2.BackColor = System.Drawing.Color.Transparent
        Me.cbAcceptAssignment2.Location = New System.Drawing.Point(10, 184)
        Me.cbAcceptAssignment2.Name = "cbAcceptAssignment2"
        Me.cbAcceptAssignment2.Size = New System.Drawing.Size(183, 25)
        Me.cbAcceptAssignment2.TabIndex = 8
        Me.cbAcceptAssignment2.Text = "Accept Assignment"
        Me.cbAcceptAssignment2.UseVisualStyleBackColor = False
        Me.cbAcceptAssignment2.ZCheckedColor = Melralin.Solutions.swWindowControls.swCheckBox.CheckedColors.Green
        Me.cbAcceptAssignment2.ZColumnName = "insur_accept_assignment2"
        Me.cbAcceptAssignment2.ZControlId = 0
        Me.cbAcceptAssignment2.ZDatabaseValue = Nothing
        Me.cbAcceptAssignment2.ZIsKey = False
        Me.cbAcceptAssignment2.ZSaveValue = "Y"
        Me.cbAcceptAssignment2.ZTableName = Nothing
        '
        'SwLabel62
        '
        Me.SwLabel62.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel62.Location = New System.Drawing.Point(316, 93)
        Me.SwLabel62.Name = "SwLabel62"
        Me.SwLabel62.Size = New System.Drawing.Size(112, 24)
        Me.SwLabel62.TabIndex = 17
        Me.SwLabel62.Text = "Effective Date:"
        Me.SwLabel62.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel62.ZControlId = 0
        '
        'dtpInsEffectiveDt2
        '
        Me.dtpInsEffectiveDt2.Checked = False
        Me.dtpInsEffectiveDt2.Location = New System.Drawing.Point(443, 95)
        Me.dtpInsEffectiveDt2.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpInsEffectiveDt2.Name = "dtpInsEffectiveDt2"
        Me.dtpInsEffectiveDt2.ShowCheckBox = True
        Me.dtpInsEffectiveDt2.Size = New System.Drawing.Size(245, 24)
        Me.dtpInsEffectiveDt2.TabIndex = 5
        Me.dtpInsEffectiveDt2.ZColumnName = "insur_effective_dt2"
        Me.dtpInsEffectiveDt2.ZControlId = 0
        Me.dtpInsEffectiveDt2.ZIsKey = False
        Me.dtpInsEffectiveDt2.ZTableName = Nothing
        '
        'txtGroupName2
        '
        Me.txtGroupName2.EnableSpellChecking = False
        Me.txtGroupName2.Location = New System.Drawing.Point(443, 124)
        Me.txtGroupName2.MaxLength = 40
        Me.txtGroupName2.Name = "txtGroupName2"
        Me.txtGroupName2.Size = New System.Drawing.Size(245, 24)
        Me.txtGroupName2.TabIndex = 6
        Me.txtGroupName2.Z_Val_FieldReference = Nothing
        Me.txtGroupName2.Z_Val_MaskEdit = ""
        Me.txtGroupName2.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtGroupName2.Z_Val_Required = False
        Me.txtGroupName2.Z_Val_ShowErrorIcon = False
        Me.txtGroupName2.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtGroupName2.Z_Val_ValidText = Nothing
        Me.txtGroupName2.ZColumnName = "insur_group_name2"
        Me.txtGroupName2.ZControlId = 0
        Me.txtGroupName2.ZDataType = Nothing
        Me.txtGroupName2.ZIsKey = False
        Me.txtGroupName2.ZNotesMiscKey = False
        Me.txtGroupName2.ZScreenPartId = 0
        Me.txtGroupName2.ZTableName = Nothing
        '
        'SwLabel63
        '
        Me.SwLabel63.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel63.Location = New System.Drawing.Point(316, 124)
        Me.SwLabel63.Name = "SwLabel63"
        Me.SwLabel63.Size = New System.Drawing.Size(102, 24)
        Me.SwLabel63.TabIndex = 14
        Me.SwLabel63.Text = "Group Name:"
        Me.SwLabel63.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel63.ZControlId = 0
        '
        'txtGroupNo2
        '
        Me.txtGroupNo2.EnableSpellChecking = False
        Me.txtGroupNo2.Location = New System.Drawing.Point(116, 124)
        Me.txtGroupNo2.MaxLength = 15
        Me.txtGroupNo2.Name = "txtGroupNo2"
        Me.txtGroupNo2.Size = New System.Drawing.Size(142, 24)
        Me.txtGroupNo2.TabIndex = 3
        Me.txtGroupNo2.Z_Val_FieldReference = Nothing
        Me.txtGroupNo2.Z_Val_MaskEdit = ""
        Me.txtGroupNo2.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtGroupNo2.Z_Val_Required = False
        Me.txtGroupNo2.Z_Val_ShowErrorIcon = False
        Me.txtGroupNo2.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtGroupNo2.Z_Val_ValidText = Nothing
        Me.txtGroupNo2.ZColumnName = "insur_group_no2"
        Me.txtGroupNo2.ZControlId = 0
        Me.txtGroupNo2.ZDataType = Nothing
        Me.txtGroupNo2.ZIsKey = False
        Me.txtGroupNo2.ZNotesMiscKey = False
        Me.txtGroupNo2.ZScreenPartId = 0
        Me.txtGroupNo2.ZTableName = Nothing
        '
        'SwLabel64
        '
        Me.SwLabel64.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel64.Location = New System.Drawing.Point(7, 124)
        Me.SwLabel64.Name = "SwLabel64"
        Me.SwLabel64.Size = New System.Drawing.Size(72, 24)
        Me.SwLabel64.TabIndex = 12
        Me.SwLabel64.Text = "Group #:"
        Me.SwLabel64.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel64.ZControlId = 0
        '
        'SwLabel65
        '
        Me.SwLabel65.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel65.Location = New System.Drawing.Point(7, 93)
        Me.SwLabel65.Name = "SwLabel65"
        Me.SwLabel65.Size = New System.Drawing.Size(85, 24)
        Me.SwLabel65.TabIndex = 10
        Me.SwLabel65.Text = "Policy #:"
        Me.SwLabel65.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel65.ZControlId = 0
        '
        'txtPolicy2
        '
        Me.txtPolicy2.EnableSpellChecking = False
        Me.txtPolicy2.Location = New System.Drawing.Point(116, 93)
        Me.txtPolicy2.MaxLength = 20
        Me.txtPolicy2.Name = "txtPolicy2"
        Me.txtPolicy2.Size = New System.Drawing.Size(142, 24)
        Me.txtPolicy2.TabIndex = 2
        Me.txtPolicy2.Z_Val_FieldReference = Nothing
        Me.txtPolicy2.Z_Val_MaskEdit = ""
        Me.txtPolicy2.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtPolicy2.Z_Val_Required = False
        Me.txtPolicy2.Z_Val_ShowErrorIcon = False
        Me.txtPolicy2.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtPolicy2.Z_Val_ValidText = Nothing
        Me.txtPolicy2.ZColumnName = "insur_policy_no2"
        Me.txtPolicy2.ZControlId = 0
        Me.txtPolicy2.ZDataType = Nothing
        Me.txtPolicy2.ZIsKey = False
        Me.txtPolicy2.ZNotesMiscKey = False
        Me.txtPolicy2.ZScreenPartId = 0
        Me.txtPolicy2.ZTableName = Nothing
        '
        'cmbRelationToIns2
        '
        Me.cmbRelationToIns2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRelationToIns2.Location = New System.Drawing.Point(175, 20)
        Me.cmbRelationToIns2.Name = "cmbRelationToIns2"
        Me.cmbRelationToIns2.Size = New System.Drawing.Size(82, 26)
        Me.cmbRelationToIns2.TabIndex = 0
        Me.cmbRelationToIns2.ZColumnName = "insur_rel_to_patient2"
        Me.cmbRelationToIns2.ZComboBoxId = -91
        Me.cmbRelationToIns2.ZControlId = 0
        Me.cmbRelationToIns2.ZDataType = ""
        Me.cmbRelationToIns2.ZIsKey = False
        Me.cmbRelationToIns2.ZTableName = Nothing
        '
        'SwLabel66
        '
        Me.SwLabel66.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel66.Location = New System.Drawing.Point(7, 20)
        Me.SwLabel66.Name = "SwLabel66"
        Me.SwLabel66.Size = New System.Drawing.Size(169, 24)
        Me.SwLabel66.TabIndex = 7
        Me.SwLabel66.Text = "Relationship to Insured:"
        Me.SwLabel66.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel66.ZControlId = 0
        '
        'gbDetails3
        '
        Me.gbDetails3.BackColor = System.Drawing.SystemColors.Control
        Me.gbDetails3.Controls.Add(Me.cmbMedicareInsTypeCode3)
        Me.gbDetails3.Controls.Add(Me.SwLabel111)
        Me.gbDetails3.Controls.Add(Me.txtCoverage3)
        Me.gbDetails3.Controls.Add(Me.SwLabel99)
        Me.gbDetails3.Controls.Add(Me.cmbPayType3)
        Me.gbDetails3.Controls.Add(Me.txtDeductible3)
        Me.gbDetails3.Controls.Add(Me.SwLabel100)
        Me.gbDetails3.Controls.Add(Me.SwLabel101)
        Me.gbDetails3.Controls.Add(Me.SwLabel90)
        Me.gbDetails3.Controls.Add(Me.cmbAutoPlace3)
        Me.gbDetails3.Controls.Add(Me.txtInsured3)
        Me.gbDetails3.Controls.Add(Me.txtInsuredType3)
        Me.gbDetails3.Controls.Add(Me.txtInsuredId3)
        Me.gbDetails3.Controls.Add(Me.pbGetInsured3)
        Me.gbDetails3.Controls.Add(Me.txtCopay3)
        Me.gbDetails3.Controls.Add(Me.SwLabel78)
        Me.gbDetails3.Controls.Add(Me.SwLabel79)
        Me.gbDetails3.Controls.Add(Me.dtpInsThruDt3)
        Me.gbDetails3.Controls.Add(Me.txtClaimNo3)
        Me.gbDetails3.Controls.Add(Me.SwLabel80)
        Me.gbDetails3.Controls.Add(Me.SwLabel81)
        Me.gbDetails3.Controls.Add(Me.dtpSignatureOnFile3)
        Me.gbDetails3.Controls.Add(Me.SwLabel83)
        Me.gbDetails3.Controls.Add(Me.cbReleaseSignature3)
        Me.gbDetails3.Controls.Add(Me.cbAcceptAssignment3)
        Me.gbDetails3.Controls.Add(Me.SwLabel84)
        Me.gbDetails3.Controls.Add(Me.dtpInsEffectiveDt3)
        Me.gbDetails3.Controls.Add(Me.txtGroupName3)
        Me.gbDetails3.Controls.Add(Me.SwLabel85)
        Me.gbDetails3.Controls.Add(Me.txtGroupNo3)
        Me.gbDetails3.Controls.Add(Me.SwLabel86)
        Me.gbDetails3.Controls.Add(Me.SwLabel87)
        Me.gbDetails3.Controls.Add(Me.txtPolicy3)
        Me.gbDetails3.Controls.Add(Me.cmbRelationToIns3)
        Me.gbDetails3.Controls.Add(Me.SwLabel88)
        Me.gbDetails3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbDetails3.Location = New System.Drawing.Point(3, 155)
        Me.gbDetails3.Name = "gbDetails3"
        Me.gbDetails3.Size = New System.Drawing.Size(694, 381)
        Me.gbDetails3.TabIndex = 10
        Me.gbDetails3.TabStop = False
        Me.gbDetails3.Text = "Details 3"
        '
        'cmbMedicareInsTypeCode3
        '
        Me.cmbMedicareInsTypeCode3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMedicareInsTypeCode3.Location = New System.Drawing.Point(379, 20)
        Me.cmbMedicareInsTypeCode3.Name = "cmbMedicareInsTypeCode3"
        Me.cmbMedicareInsTypeCode3.Size = New System.Drawing.Size(309, 26)
        Me.cmbMedicareInsTypeCode3.TabIndex = 65
        Me.cmbMedicareInsTypeCode3.ZColumnName = "medicare_ins_type_code3"
        Me.cmbMedicareInsTypeCode3.ZComboBoxId = 82
        Me.cmbMedicareInsTypeCode3.ZControlId = 0
        Me.cmbMedicareInsTypeCode3.ZDataType = ""
        Me.cmbMedicareInsTypeCode3.ZIsKey = False
        Me.cmbMedicareInsTypeCode3.ZTableName = Nothing
        '
        'SwLabel111
        '
        Me.SwLabel111.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel111.Location = New System.Drawing.Point(269, 20)
        Me.SwLabel111.Name = "SwLabel111"
        Me.SwLabel111.Size = New System.Drawing.Size(118, 24)
        Me.SwLabel111.TabIndex = 66
        Me.SwLabel111.Text = "Medicare Type:"
        Me.SwLabel111.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel111.ZControlId = 0
        '
        'txtCoverage3
        '
        Me.txtCoverage3.EnableSpellChecking = False
        Me.txtCoverage3.Location = New System.Drawing.Point(443, 243)
        Me.txtCoverage3.MaxLength = 15
        Me.txtCoverage3.Name = "txtCoverage3"
        Me.txtCoverage3.Size = New System.Drawing.Size(87, 24)
        Me.txtCoverage3.TabIndex = 15
        Me.txtCoverage3.Z_Val_FieldReference = Nothing
        Me.txtCoverage3.Z_Val_MaskEdit = ""
        Me.txtCoverage3.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtCoverage3.Z_Val_Required = False
        Me.txtCoverage3.Z_Val_ShowErrorIcon = False
        Me.txtCoverage3.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.AllowList
        Me.txtCoverage3.Z_Val_ValidText = "0123456789."
        Me.txtCoverage3.ZColumnName = "coverage_percent3"
        Me.txtCoverage3.ZControlId = 0
        Me.txtCoverage3.ZDataType = "Decimal"
        Me.txtCoverage3.ZIsKey = False
        Me.txtCoverage3.ZNotesMiscKey = False
        Me.txtCoverage3.ZScreenPartId = 0
        Me.txtCoverage3.ZTableName = Nothing
        '
        'SwLabel99
        '
        Me.SwLabel99.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel99.Location = New System.Drawing.Point(6, 215)
        Me.SwLabel99.Name = "SwLabel99"
        Me.SwLabel99.Size = New System.Drawing.Size(102, 24)
        Me.SwLabel99.TabIndex = 63
        Me.SwLabel99.Text = "Pay Type:"
        Me.SwLabel99.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel99.ZControlId = 0
        '
        'cmbPayType3
        '
        Me.cmbPayType3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPayType3.Location = New System.Drawing.Point(115, 215)
        Me.cmbPayType3.Name = "cmbPayType3"
        Me.cmbPayType3.Size = New System.Drawing.Size(181, 26)
        Me.cmbPayType3.TabIndex = 12
        Me.cmbPayType3.ZColumnName = "pay_type3"
        Me.cmbPayType3.ZComboBoxId = -93
        Me.cmbPayType3.ZControlId = 0
        Me.cmbPayType3.ZDataType = "String"
        Me.cmbPayType3.ZIsKey = False
        Me.cmbPayType3.ZTableName = Nothing
        '
        'txtDeductible3
        '
        Me.txtDeductible3.EnableSpellChecking = False
        Me.txtDeductible3.Location = New System.Drawing.Point(115, 275)
        Me.txtDeductible3.MaxLength = 15
        Me.txtDeductible3.Name = "txtDeductible3"
        Me.txtDeductible3.Size = New System.Drawing.Size(87, 24)
        Me.txtDeductible3.TabIndex = 16
        Me.txtDeductible3.Z_Val_FieldReference = Nothing
        Me.txtDeductible3.Z_Val_MaskEdit = ""
        Me.txtDeductible3.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtDeductible3.Z_Val_Required = False
        Me.txtDeductible3.Z_Val_ShowErrorIcon = False
        Me.txtDeductible3.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.AllowList
        Me.txtDeductible3.Z_Val_ValidText = "0123456789."
        Me.txtDeductible3.ZColumnName = "deductible3"
        Me.txtDeductible3.ZControlId = 0
        Me.txtDeductible3.ZDataType = "Decimal"
        Me.txtDeductible3.ZIsKey = False
        Me.txtDeductible3.ZNotesMiscKey = False
        Me.txtDeductible3.ZScreenPartId = 0
        Me.txtDeductible3.ZTableName = Nothing
        '
        'SwLabel100
        '
        Me.SwLabel100.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel100.Location = New System.Drawing.Point(6, 275)
        Me.SwLabel100.Name = "SwLabel100"
        Me.SwLabel100.Size = New System.Drawing.Size(103, 24)
        Me.SwLabel100.TabIndex = 62
        Me.SwLabel100.Text = "Deductible:"
        Me.SwLabel100.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel100.ZControlId = 0
        '
        'SwLabel101
        '
        Me.SwLabel101.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel101.Location = New System.Drawing.Point(316, 245)
        Me.SwLabel101.Name = "SwLabel101"
        Me.SwLabel101.Size = New System.Drawing.Size(110, 24)
        Me.SwLabel101.TabIndex = 61
        Me.SwLabel101.Text = "Coverage %:"
        Me.SwLabel101.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel101.ZControlId = 0
        '
        'SwLabel90
        '
        Me.SwLabel90.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel90.Location = New System.Drawing.Point(316, 278)
        Me.SwLabel90.Name = "SwLabel90"
        Me.SwLabel90.Size = New System.Drawing.Size(90, 24)
        Me.SwLabel90.TabIndex = 56
        Me.SwLabel90.Text = "Auto Place:"
        Me.SwLabel90.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel90.ZControlId = 0
        '
        'cmbAutoPlace3
        '
        Me.cmbAutoPlace3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAutoPlace3.Location = New System.Drawing.Point(443, 277)
        Me.cmbAutoPlace3.Name = "cmbAutoPlace3"
        Me.cmbAutoPlace3.Size = New System.Drawing.Size(121, 26)
        Me.cmbAutoPlace3.TabIndex = 13
        Me.cmbAutoPlace3.ZColumnName = "auto_place3"
        Me.cmbAutoPlace3.ZComboBoxId = 2
        Me.cmbAutoPlace3.ZControlId = 0
        Me.cmbAutoPlace3.ZDataType = "String"
        Me.cmbAutoPlace3.ZIsKey = False
        Me.cmbAutoPlace3.ZTableName = Nothing
        '
        'txtInsured3
        '
        Me.txtInsured3.BackColor = System.Drawing.Color.White
        Me.txtInsured3.EnableSpellChecking = False
        Me.txtInsured3.Location = New System.Drawing.Point(116, 63)
        Me.txtInsured3.MaxLength = 15
        Me.txtInsured3.Name = "txtInsured3"
        Me.txtInsured3.ReadOnly = True
        Me.txtInsured3.Size = New System.Drawing.Size(311, 24)
        Me.txtInsured3.TabIndex = 1
        Me.txtInsured3.Z_Val_FieldReference = Nothing
        Me.txtInsured3.Z_Val_MaskEdit = ""
        Me.txtInsured3.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtInsured3.Z_Val_Required = False
        Me.txtInsured3.Z_Val_ShowErrorIcon = False
        Me.txtInsured3.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtInsured3.Z_Val_ValidText = Nothing
        Me.txtInsured3.ZColumnName = ""
        Me.txtInsured3.ZControlId = 0
        Me.txtInsured3.ZDataType = Nothing
        Me.txtInsured3.ZIsKey = False
        Me.txtInsured3.ZNotesMiscKey = False
        Me.txtInsured3.ZScreenPartId = 0
        Me.txtInsured3.ZTableName = Nothing
        '
        'txtInsuredType3
        '
        Me.txtInsuredType3.EnableSpellChecking = False
        Me.txtInsuredType3.Location = New System.Drawing.Point(332, 63)
        Me.txtInsuredType3.MaxLength = 15
        Me.txtInsuredType3.Name = "txtInsuredType3"
        Me.txtInsuredType3.Size = New System.Drawing.Size(87, 24)
        Me.txtInsuredType3.TabIndex = 55
        Me.txtInsuredType3.Z_Val_FieldReference = Nothing
        Me.txtInsuredType3.Z_Val_MaskEdit = ""
        Me.txtInsuredType3.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtInsuredType3.Z_Val_Required = False
        Me.txtInsuredType3.Z_Val_ShowErrorIcon = False
        Me.txtInsuredType3.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtInsuredType3.Z_Val_ValidText = ""
        Me.txtInsuredType3.ZColumnName = "insured_type3"
        Me.txtInsuredType3.ZControlId = 0
        Me.txtInsuredType3.ZDataType = Nothing
        Me.txtInsuredType3.ZIsKey = False
        Me.txtInsuredType3.ZNotesMiscKey = False
        Me.txtInsuredType3.ZScreenPartId = 0
        Me.txtInsuredType3.ZTableName = Nothing
        '
        'txtInsuredId3
        '
        Me.txtInsuredId3.EnableSpellChecking = False
        Me.txtInsuredId3.Location = New System.Drawing.Point(247, 63)
        Me.txtInsuredId3.MaxLength = 15
        Me.txtInsuredId3.Name = "txtInsuredId3"
        Me.txtInsuredId3.Size = New System.Drawing.Size(87, 24)
        Me.txtInsuredId3.TabIndex = 54
        Me.txtInsuredId3.Z_Val_FieldReference = Nothing
        Me.txtInsuredId3.Z_Val_MaskEdit = ""
        Me.txtInsuredId3.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtInsuredId3.Z_Val_Required = False
        Me.txtInsuredId3.Z_Val_ShowErrorIcon = False
        Me.txtInsuredId3.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtInsuredId3.Z_Val_ValidText = ""
        Me.txtInsuredId3.ZColumnName = "insured_id3"
        Me.txtInsuredId3.ZControlId = 0
        Me.txtInsuredId3.ZDataType = "Number"
        Me.txtInsuredId3.ZIsKey = False
        Me.txtInsuredId3.ZNotesMiscKey = False
        Me.txtInsuredId3.ZScreenPartId = 0
        Me.txtInsuredId3.ZTableName = Nothing
        '
        'pbGetInsured3
        '
        Me.pbGetInsured3.Location = New System.Drawing.Point(469, 62)
        Me.pbGetInsured3.Name = "pbGetInsured3"
        Me.pbGetInsured3.Size = New System.Drawing.Size(151, 26)
        Me.pbGetInsured3.TabIndex = 50
        Me.pbGetInsured3.Text = "Get Insured"
        Me.pbGetInsured3.ZControlId = 0
        '
        'txtCopay3
        '
        Me.txtCopay3.EnableSpellChecking = False
        Me.txtCopay3.Location = New System.Drawing.Point(115, 245)
        Me.txtCopay3.MaxLength = 15
        Me.txtCopay3.Name = "txtCopay3"
        Me.txtCopay3.Size = New System.Drawing.Size(87, 24)
        Me.txtCopay3.TabIndex = 14
        Me.txtCopay3.Z_Val_FieldReference = Nothing
        Me.txtCopay3.Z_Val_MaskEdit = ""
        Me.txtCopay3.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtCopay3.Z_Val_Required = False
        Me.txtCopay3.Z_Val_ShowErrorIcon = False
        Me.txtCopay3.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.AllowList
        Me.txtCopay3.Z_Val_ValidText = "0123456789"
        Me.txtCopay3.ZColumnName = "insur_copay3"
        Me.txtCopay3.ZControlId = 0
        Me.txtCopay3.ZDataType = Nothing
        Me.txtCopay3.ZIsKey = False
        Me.txtCopay3.ZNotesMiscKey = False
        Me.txtCopay3.ZScreenPartId = 0
        Me.txtCopay3.ZTableName = Nothing
        '
        'SwLabel78
        '
        Me.SwLabel78.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel78.Location = New System.Drawing.Point(6, 245)
        Me.SwLabel78.Name = "SwLabel78"
        Me.SwLabel78.Size = New System.Drawing.Size(69, 24)
        Me.SwLabel78.TabIndex = 0
        Me.SwLabel78.Text = "Copay:"
        Me.SwLabel78.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel78.ZControlId = 0
        '
        'SwLabel79
        '
        Me.SwLabel79.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel79.Location = New System.Drawing.Point(316, 215)
        Me.SwLabel79.Name = "SwLabel79"
        Me.SwLabel79.Size = New System.Drawing.Size(112, 24)
        Me.SwLabel79.TabIndex = 46
        Me.SwLabel79.Text = "Ins Thru Date:"
        Me.SwLabel79.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel79.ZControlId = 0
        '
        'dtpInsThruDt3
        '
        Me.dtpInsThruDt3.Checked = False
        Me.dtpInsThruDt3.Location = New System.Drawing.Point(443, 213)
        Me.dtpInsThruDt3.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpInsThruDt3.Name = "dtpInsThruDt3"
        Me.dtpInsThruDt3.ShowCheckBox = True
        Me.dtpInsThruDt3.Size = New System.Drawing.Size(245, 24)
        Me.dtpInsThruDt3.TabIndex = 11
        Me.dtpInsThruDt3.ZColumnName = "ins_thru_dt3"
        Me.dtpInsThruDt3.ZControlId = 0
        Me.dtpInsThruDt3.ZIsKey = False
        Me.dtpInsThruDt3.ZTableName = Nothing
        '
        'txtClaimNo3
        '
        Me.txtClaimNo3.EnableSpellChecking = False
        Me.txtClaimNo3.Location = New System.Drawing.Point(115, 154)
        Me.txtClaimNo3.MaxLength = 25
        Me.txtClaimNo3.Name = "txtClaimNo3"
        Me.txtClaimNo3.Size = New System.Drawing.Size(181, 24)
        Me.txtClaimNo3.TabIndex = 10
        Me.txtClaimNo3.Z_Val_FieldReference = Nothing
        Me.txtClaimNo3.Z_Val_MaskEdit = ""
        Me.txtClaimNo3.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtClaimNo3.Z_Val_Required = False
        Me.txtClaimNo3.Z_Val_ShowErrorIcon = False
        Me.txtClaimNo3.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtClaimNo3.Z_Val_ValidText = Nothing
        Me.txtClaimNo3.ZColumnName = "insur_claim_no3"
        Me.txtClaimNo3.ZControlId = 0
        Me.txtClaimNo3.ZDataType = Nothing
        Me.txtClaimNo3.ZIsKey = False
        Me.txtClaimNo3.ZNotesMiscKey = False
        Me.txtClaimNo3.ZScreenPartId = 0
        Me.txtClaimNo3.ZTableName = Nothing
        '
        'SwLabel80
        '
        Me.SwLabel80.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel80.Location = New System.Drawing.Point(6, 154)
        Me.SwLabel80.Name = "SwLabel80"
        Me.SwLabel80.Size = New System.Drawing.Size(88, 24)
        Me.SwLabel80.TabIndex = 43
        Me.SwLabel80.Text = "Claim #:"
        Me.SwLabel80.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel80.ZControlId = 0
        '
        'SwLabel81
        '
        Me.SwLabel81.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel81.Location = New System.Drawing.Point(316, 154)
        Me.SwLabel81.Name = "SwLabel81"
        Me.SwLabel81.Size = New System.Drawing.Size(130, 24)
        Me.SwLabel81.TabIndex = 42
        Me.SwLabel81.Text = "Signature on File:"
        Me.SwLabel81.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel81.ZControlId = 0
        '
        'dtpSignatureOnFile3
        '
        Me.dtpSignatureOnFile3.Checked = False
        Me.dtpSignatureOnFile3.Location = New System.Drawing.Point(443, 154)
        Me.dtpSignatureOnFile3.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpSignatureOnFile3.Name = "dtpSignatureOnFile3"
    End Sub

End Class
