Partial Class PatientCasesEdit
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave
#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PatientCasesEdit))
        '
        'dtpSignatureOnFile3
        '
        Me.dtpSignatureOnFile3.ShowCheckBox = True
        Me.dtpSignatureOnFile3.Size = New System.Drawing.Size(245, 24)
        Me.dtpSignatureOnFile3.TabIndex = 7
        Me.dtpSignatureOnFile3.ZColumnName = "insur_signature_dt3"
        Me.dtpSignatureOnFile3.ZControlId = 0
        Me.dtpSignatureOnFile3.ZIsKey = False
        Me.dtpSignatureOnFile3.ZTableName = Nothing
        '
        'SwLabel83
        '
        Me.SwLabel83.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel83.Location = New System.Drawing.Point(7, 63)
        Me.SwLabel83.Name = "SwLabel83"
        Me.SwLabel83.Size = New System.Drawing.Size(85, 24)
        Me.SwLabel83.TabIndex = 37
        Me.SwLabel83.Text = "Insured:"
        Me.SwLabel83.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel83.ZControlId = 0
        '
        'cbReleaseSignature3
        '
        Me.cbReleaseSignature3.BackColor = System.Drawing.Color.Transparent
        Me.cbReleaseSignature3.Location = New System.Drawing.Point(319, 184)
        Me.cbReleaseSignature3.Name = "cbReleaseSignature3"
        Me.cbReleaseSignature3.Size = New System.Drawing.Size(245, 25)
        Me.cbReleaseSignature3.TabIndex = 9
        Me.cbReleaseSignature3.Text = "Release of Funds Signature"
        Me.cbReleaseSignature3.UseVisualStyleBackColor = False
        Me.cbReleaseSignature3.ZCheckedColor = 0
        Me.cbReleaseSignature3.ZColumnName = "insur_release_funds3"
        Me.cbReleaseSignature3.ZControlId = 0
        Me.cbReleaseSignature3.ZDatabaseValue = Nothing
        Me.cbReleaseSignature3.ZIsKey = False
        Me.cbReleaseSignature3.ZSaveValue = "Y"
        Me.cbReleaseSignature3.ZTableName = Nothing
        '
        'cbAcceptAssignment3
        '
        Me.cbAcceptAssignment3.BackColor = System.Drawing.Color.Transparent
        Me.cbAcceptAssignment3.Location = New System.Drawing.Point(10, 184)
        Me.cbAcceptAssignment3.Name = "cbAcceptAssignment3"
        Me.cbAcceptAssignment3.Size = New System.Drawing.Size(183, 25)
        Me.cbAcceptAssignment3.TabIndex = 8
        Me.cbAcceptAssignment3.Text = "Accept Assignment"
        Me.cbAcceptAssignment3.UseVisualStyleBackColor = False
        Me.cbAcceptAssignment3.ZCheckedColor = 0
        Me.cbAcceptAssignment3.ZColumnName = "insur_accept_assignment3"
        Me.cbAcceptAssignment3.ZControlId = 0
        Me.cbAcceptAssignment3.ZDatabaseValue = Nothing
        Me.cbAcceptAssignment3.ZIsKey = False
        Me.cbAcceptAssignment3.ZSaveValue = "Y"
        Me.cbAcceptAssignment3.ZTableName = Nothing
        '
        'SwLabel84
        '
        Me.SwLabel84.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel84.Location = New System.Drawing.Point(316, 93)
        Me.SwLabel84.Name = "SwLabel84"
        Me.SwLabel84.Size = New System.Drawing.Size(112, 24)
        Me.SwLabel84.TabIndex = 17
        Me.SwLabel84.Text = "Effective Date:"
        Me.SwLabel84.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel84.ZControlId = 0
        '
        'dtpInsEffectiveDt3
        '
        Me.dtpInsEffectiveDt3.Checked = False
        Me.dtpInsEffectiveDt3.Location = New System.Drawing.Point(443, 95)
        Me.dtpInsEffectiveDt3.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpInsEffectiveDt3.Name = "dtpInsEffectiveDt3"
        Me.dtpInsEffectiveDt3.ShowCheckBox = True
        Me.dtpInsEffectiveDt3.Size = New System.Drawing.Size(245, 24)
        Me.dtpInsEffectiveDt3.TabIndex = 3
        Me.dtpInsEffectiveDt3.ZColumnName = "insur_effective_dt3"
        Me.dtpInsEffectiveDt3.ZControlId = 0
        Me.dtpInsEffectiveDt3.ZIsKey = False
        Me.dtpInsEffectiveDt3.ZTableName = Nothing
        '
        'txtGroupName3
        '
        Me.txtGroupName3.EnableSpellChecking = False
        Me.txtGroupName3.Location = New System.Drawing.Point(443, 124)
        Me.txtGroupName3.MaxLength = 40
        Me.txtGroupName3.Name = "txtGroupName3"
        Me.txtGroupName3.Size = New System.Drawing.Size(245, 24)
        Me.txtGroupName3.TabIndex = 5
        Me.txtGroupName3.Z_Val_FieldReference = Nothing
        Me.txtGroupName3.Z_Val_MaskEdit = ""
        Me.txtGroupName3.Z_Val_RegExPattern = melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.NoCheck
        Me.txtGroupName3.Z_Val_Required = False
        Me.txtGroupName3.Z_Val_ShowErrorIcon = False
        Me.txtGroupName3.Z_Val_ValidationMode = melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtGroupName3.Z_Val_ValidText = Nothing
        Me.txtGroupName3.ZColumnName = "insur_group_name3"
        Me.txtGroupName3.ZControlId = 0
        Me.txtGroupName3.ZDataType = Nothing
        Me.txtGroupName3.ZIsKey = False
        Me.txtGroupName3.ZNotesMiscKey = False
        Me.txtGroupName3.ZScreenPartId = 0
        Me.txtGroupName3.ZTableName = Nothing
        '
        'SwLabel85
        '
        Me.SwLabel85.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel85.Location = New System.Drawing.Point(316, 124)
        Me.SwLabel85.Name = "SwLabel85"
        Me.SwLabel85.Size = New System.Drawing.Size(102, 24)
        Me.SwLabel85.TabIndex = 14
        Me.SwLabel85.Text = "Group Name:"
        Me.SwLabel85.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel85.ZControlId = 0
        '
        'txtGroupNo3
        '
        Me.txtGroupNo3.EnableSpellChecking = False
        Me.txtGroupNo3.Location = New System.Drawing.Point(116, 124)
        Me.txtGroupNo3.MaxLength = 15
        Me.txtGroupNo3.Name = "txtGroupNo3"
        Me.txtGroupNo3.Size = New System.Drawing.Size(142, 24)
        Me.txtGroupNo3.TabIndex = 4
        Me.txtGroupNo3.Z_Val_FieldReference = Nothing
        Me.txtGroupNo3.Z_Val_MaskEdit = ""
        Me.txtGroupNo3.Z_Val_RegExPattern = melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.NoCheck
        Me.txtGroupNo3.Z_Val_Required = False
        Me.txtGroupNo3.Z_Val_ShowErrorIcon = False
        Me.txtGroupNo3.Z_Val_ValidationMode = melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtGroupNo3.Z_Val_ValidText = Nothing
        Me.txtGroupNo3.ZColumnName = "insur_group_no3"
        Me.txtGroupNo3.ZControlId = 0
        Me.txtGroupNo3.ZDataType = Nothing
        Me.txtGroupNo3.ZIsKey = False
        Me.txtGroupNo3.ZNotesMiscKey = False
        Me.txtGroupNo3.ZScreenPartId = 0
        Me.txtGroupNo3.ZTableName = Nothing
        '
        'SwLabel86
        '
        Me.SwLabel86.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel86.Location = New System.Drawing.Point(7, 124)
        Me.SwLabel86.Name = "SwLabel86"
        Me.SwLabel86.Size = New System.Drawing.Size(72, 24)
        Me.SwLabel86.TabIndex = 12
        Me.SwLabel86.Text = "Group #:"
        Me.SwLabel86.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel86.ZControlId = 0
        '
        'SwLabel87
        '
        Me.SwLabel87.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel87.Location = New System.Drawing.Point(7, 93)
        Me.SwLabel87.Name = "SwLabel87"
        Me.SwLabel87.Size = New System.Drawing.Size(85, 24)
        Me.SwLabel87.TabIndex = 10
        Me.SwLabel87.Text = "Policy #:"
        Me.SwLabel87.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel87.ZControlId = 0
        '
        'txtPolicy3
        '
        Me.txtPolicy3.EnableSpellChecking = False
        Me.txtPolicy3.Location = New System.Drawing.Point(116, 93)
        Me.txtPolicy3.MaxLength = 20
        Me.txtPolicy3.Name = "txtPolicy3"
        Me.txtPolicy3.Size = New System.Drawing.Size(142, 24)
        Me.txtPolicy3.TabIndex = 2
        Me.txtPolicy3.Z_Val_FieldReference = Nothing
        Me.txtPolicy3.Z_Val_MaskEdit = ""
        Me.txtPolicy3.Z_Val_RegExPattern = melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.NoCheck
        Me.txtPolicy3.Z_Val_Required = False
        Me.txtPolicy3.Z_Val_ShowErrorIcon = False
        Me.txtPolicy3.Z_Val_ValidationMode = melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtPolicy3.Z_Val_ValidText = Nothing
        Me.txtPolicy3.ZColumnName = "insur_policy_no3"
        Me.txtPolicy3.ZControlId = 0
        Me.txtPolicy3.ZDataType = Nothing
        Me.txtPolicy3.ZIsKey = False
        Me.txtPolicy3.ZNotesMiscKey = False
        Me.txtPolicy3.ZScreenPartId = 0
        Me.txtPolicy3.ZTableName = Nothing
        '
        'cmbRelationToIns3
        '
        Me.cmbRelationToIns3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRelationToIns3.Location = New System.Drawing.Point(175, 20)
        Me.cmbRelationToIns3.Name = "cmbRelationToIns3"
        Me.cmbRelationToIns3.Size = New System.Drawing.Size(83, 26)
        Me.cmbRelationToIns3.TabIndex = 0
        Me.cmbRelationToIns3.ZColumnName = "insur_rel_to_patient3"
        Me.cmbRelationToIns3.ZComboBoxId = -91
        Me.cmbRelationToIns3.ZControlId = 0
        Me.cmbRelationToIns3.ZDataType = ""
        Me.cmbRelationToIns3.ZIsKey = False
        Me.cmbRelationToIns3.ZTableName = Nothing
        '
        'SwLabel88
        '
        Me.SwLabel88.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel88.Location = New System.Drawing.Point(7, 20)
        Me.SwLabel88.Name = "SwLabel88"
        Me.SwLabel88.Size = New System.Drawing.Size(169, 24)
        Me.SwLabel88.TabIndex = 7
        Me.SwLabel88.Text = "Relationship to Insured:"
        Me.SwLabel88.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel88.ZControlId = 0
        '
        'SwLabel92
        '
        Me.SwLabel92.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel92.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SwLabel92.ForeColor = System.Drawing.Color.Red
        Me.SwLabel92.Location = New System.Drawing.Point(10, 4)
        Me.SwLabel92.Name = "SwLabel92"
        Me.SwLabel92.Size = New System.Drawing.Size(681, 24)
        Me.SwLabel92.TabIndex = 11
        Me.SwLabel92.Text = "Insurance #1 is used as the primary insurance.  Create a new case if primary chan" & _
            "ges."
        Me.SwLabel92.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel92.ZControlId = 0
        '
        'SwGroupBox2
        '
        Me.SwGroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.SwGroupBox2.Controls.Add(Me.pbSwitch4)
        Me.SwGroupBox2.Controls.Add(Me.pbSwitch3)
        Me.SwGroupBox2.Controls.Add(Me.pbSwitch2)
        Me.SwGroupBox2.Controls.Add(Me.pbSwitch)
        Me.SwGroupBox2.Controls.Add(Me.pbDeleteIns4)
        Me.SwGroupBox2.Controls.Add(Me.pbDeleteIns3)
        Me.SwGroupBox2.Controls.Add(Me.pbDeleteIns2)
        Me.SwGroupBox2.Controls.Add(Me.pbDeleteIns)
        Me.SwGroupBox2.Controls.Add(Me.pbDetails4)
        Me.SwGroupBox2.Controls.Add(Me.pbDetails3)
        Me.SwGroupBox2.Controls.Add(Me.pbDetails2)
        Me.SwGroupBox2.Controls.Add(Me.pbDetails1)
        Me.SwGroupBox2.Controls.Add(Me.SwLabel50)
        Me.SwGroupBox2.Controls.Add(Me.SwLabel49)
        Me.SwGroupBox2.Controls.Add(Me.SwLabel48)
        Me.SwGroupBox2.Controls.Add(Me.SwLabel47)
        Me.SwGroupBox2.Controls.Add(Me.cmbInsurance4)
        Me.SwGroupBox2.Controls.Add(Me.cmbInsurance3)
        Me.SwGroupBox2.Controls.Add(Me.cmbInsurance2)
        Me.SwGroupBox2.Controls.Add(Me.cmbInsurance)
        Me.SwGroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SwGroupBox2.Location = New System.Drawing.Point(3, 30)
        Me.SwGroupBox2.Name = "SwGroupBox2"
        Me.SwGroupBox2.Size = New System.Drawing.Size(694, 119)
        Me.SwGroupBox2.TabIndex = 3
        Me.SwGroupBox2.TabStop = False
        Me.SwGroupBox2.Text = "Insurance"
        '
        'pbSwitch4
        '
        Me.pbSwitch4.Image = CType(resources.GetObject("pbSwitch4.Image"), System.Drawing.Image)
        Me.pbSwitch4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.pbSwitch4.Location = New System.Drawing.Point(530, 118)
        Me.pbSwitch4.Name = "pbSwitch4"
        Me.pbSwitch4.Size = New System.Drawing.Size(81, 26)
        Me.pbSwitch4.TabIndex = 21
        Me.pbSwitch4.Text = "Switch"
        Me.pbSwitch4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.pbSwitch4.Visible = False
        Me.pbSwitch4.ZControlId = 0
        '
        'pbSwitch3
        '
        Me.pbSwitch3.Image = CType(resources.GetObject("pbSwitch3.Image"), System.Drawing.Image)
        Me.pbSwitch3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.pbSwitch3.Location = New System.Drawing.Point(530, 85)
        Me.pbSwitch3.Name = "pbSwitch3"
        Me.pbSwitch3.Size = New System.Drawing.Size(81, 26)
        Me.pbSwitch3.TabIndex = 20
        Me.pbSwitch3.Text = "Switch"
        Me.pbSwitch3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.pbSwitch3.ZControlId = 0
        '
        'pbSwitch2
        '
        Me.pbSwitch2.Image = CType(resources.GetObject("pbSwitch2.Image"), System.Drawing.Image)
        Me.pbSwitch2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.pbSwitch2.Location = New System.Drawing.Point(530, 53)
        Me.pbSwitch2.Name = "pbSwitch2"
        Me.pbSwitch2.Size = New System.Drawing.Size(81, 26)
        Me.pbSwitch2.TabIndex = 19
        Me.pbSwitch2.Text = "Switch"
        Me.pbSwitch2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.pbSwitch2.ZControlId = 0
        '
        'pbSwitch
        '
        Me.pbSwitch.Image = CType(resources.GetObject("pbSwitch.Image"), System.Drawing.Image)
        Me.pbSwitch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.pbSwitch.Location = New System.Drawing.Point(530, 21)
        Me.pbSwitch.Name = "pbSwitch"
        Me.pbSwitch.Size = New System.Drawing.Size(81, 26)
        Me.pbSwitch.TabIndex = 18
        Me.pbSwitch.Text = "Switch"
        Me.pbSwitch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.pbSwitch.ZControlId = 0
        '
        'pbDeleteIns4
        '
        Me.pbDeleteIns4.Location = New System.Drawing.Point(627, 118)
        Me.pbDeleteIns4.Name = "pbDeleteIns4"
        Me.pbDeleteIns4.Size = New System.Drawing.Size(61, 26)
        Me.pbDeleteIns4.TabIndex = 17
        Me.pbDeleteIns4.Text = "Delete"
        Me.pbDeleteIns4.Visible = False
        Me.pbDeleteIns4.ZControlId = 0
        '
        'pbDeleteIns3
        '
        Me.pbDeleteIns3.Location = New System.Drawing.Point(627, 85)
        Me.pbDeleteIns3.Name = "pbDeleteIns3"
        Me.pbDeleteIns3.Size = New System.Drawing.Size(61, 26)
        Me.pbDeleteIns3.TabIndex = 16
        Me.pbDeleteIns3.Text = "Delete"
        Me.pbDeleteIns3.ZControlId = 0
        '
        'pbDeleteIns2
        '
        Me.pbDeleteIns2.Location = New System.Drawing.Point(627, 53)
        Me.pbDeleteIns2.Name = "pbDeleteIns2"
        Me.pbDeleteIns2.Size = New System.Drawing.Size(61, 26)
        Me.pbDeleteIns2.TabIndex = 15
        Me.pbDeleteIns2.Text = "Delete"
        Me.pbDeleteIns2.ZControlId = 0
        '
        'pbDeleteIns
        '
        Me.pbDeleteIns.Location = New System.Drawing.Point(627, 21)
        Me.pbDeleteIns.Name = "pbDeleteIns"
        Me.pbDeleteIns.Size = New System.Drawing.Size(61, 26)
        Me.pbDeleteIns.TabIndex = 14
        Me.pbDeleteIns.Text = "Delete"
        Me.pbDeleteIns.ZControlId = 0
        '
        'pbDetails4
        '
        Me.pbDetails4.Location = New System.Drawing.Point(452, 117)
        Me.pbDetails4.Name = "pbDetails4"
        Me.pbDetails4.Size = New System.Drawing.Size(61, 26)
        Me.pbDetails4.TabIndex = 13
        Me.pbDetails4.Text = "Details"
        Me.pbDetails4.Visible = False
        Me.pbDetails4.ZControlId = 0
        '
        'pbDetails3
        '
        Me.pbDetails3.Location = New System.Drawing.Point(452, 84)
        Me.pbDetails3.Name = "pbDetails3"
        Me.pbDetails3.Size = New System.Drawing.Size(61, 26)
        Me.pbDetails3.TabIndex = 12
        Me.pbDetails3.Text = "Details"
        Me.pbDetails3.ZControlId = 0
        '
        'pbDetails2
        '
        Me.pbDetails2.Location = New System.Drawing.Point(452, 52)
        Me.pbDetails2.Name = "pbDetails2"
        Me.pbDetails2.Size = New System.Drawing.Size(61, 26)
        Me.pbDetails2.TabIndex = 11
        Me.pbDetails2.Text = "Details"
        Me.pbDetails2.ZControlId = 0
        '
        'pbDetails1
        '
        Me.pbDetails1.Location = New System.Drawing.Point(452, 20)
        Me.pbDetails1.Name = "pbDetails1"
        Me.pbDetails1.Size = New System.Drawing.Size(61, 26)
        Me.pbDetails1.TabIndex = 10
        Me.pbDetails1.Text = "Details"
        Me.pbDetails1.ZControlId = 0
        '
        'SwLabel50
        '
        Me.SwLabel50.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel50.Location = New System.Drawing.Point(7, 117)
        Me.SwLabel50.Name = "SwLabel50"
        Me.SwLabel50.Size = New System.Drawing.Size(25, 24)
        Me.SwLabel50.TabIndex = 9
        Me.SwLabel50.Text = "4."
        Me.SwLabel50.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel50.Visible = False
        Me.SwLabel50.ZControlId = 0
        '
        'SwLabel49
        '
        Me.SwLabel49.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel49.Location = New System.Drawing.Point(7, 85)
        Me.SwLabel49.Name = "SwLabel49"
        Me.SwLabel49.Size = New System.Drawing.Size(25, 24)
        Me.SwLabel49.TabIndex = 8
        Me.SwLabel49.Text = "3."
        Me.SwLabel49.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel49.ZControlId = 0
        '
        'SwLabel48
        '
        Me.SwLabel48.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel48.Location = New System.Drawing.Point(7, 53)
        Me.SwLabel48.Name = "SwLabel48"
        Me.SwLabel48.Size = New System.Drawing.Size(25, 24)
        Me.SwLabel48.TabIndex = 7
        Me.SwLabel48.Text = "2."
        Me.SwLabel48.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel48.ZControlId = 0
        '
        'SwLabel47
        '
        Me.SwLabel47.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel47.Location = New System.Drawing.Point(7, 20)
        Me.SwLabel47.Name = "SwLabel47"
        Me.SwLabel47.Size = New System.Drawing.Size(25, 24)
        Me.SwLabel47.TabIndex = 6
        Me.SwLabel47.Text = "1."
        Me.SwLabel47.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel47.ZControlId = 0
        '
        'cmbInsurance4
        '
        Me.cmbInsurance4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInsurance4.Location = New System.Drawing.Point(33, 117)
        Me.cmbInsurance4.Name = "cmbInsurance4"
        Me.cmbInsurance4.Size = New System.Drawing.Size(413, 26)
        Me.cmbInsurance4.TabIndex = 5
        Me.cmbInsurance4.Visible = False
        Me.cmbInsurance4.ZColumnName = "insurance_id4"
        Me.cmbInsurance4.ZComboBoxId = 7
        Me.cmbInsurance4.ZControlId = 0
        Me.cmbInsurance4.ZDataType = "Number"
        Me.cmbInsurance4.ZIsKey = False
        Me.cmbInsurance4.ZTableName = Nothing
        '
        'cmbInsurance3
        '
        Me.cmbInsurance3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInsurance3.Location = New System.Drawing.Point(33, 85)
        Me.cmbInsurance3.Name = "cmbInsurance3"
        Me.cmbInsurance3.Size = New System.Drawing.Size(413, 26)
        Me.cmbInsurance3.TabIndex = 4
        Me.cmbInsurance3.ZColumnName = "insurance_id3"
        Me.cmbInsurance3.ZComboBoxId = 7
        Me.cmbInsurance3.ZControlId = 0
        Me.cmbInsurance3.ZDataType = "Number"
        Me.cmbInsurance3.ZIsKey = False
        Me.cmbInsurance3.ZTableName = Nothing
        '
        'cmbInsurance2
        '
        Me.cmbInsurance2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInsurance2.Location = New System.Drawing.Point(33, 53)
        Me.cmbInsurance2.Name = "cmbInsurance2"
        Me.cmbInsurance2.Size = New System.Drawing.Size(413, 26)
        Me.cmbInsurance2.TabIndex = 3
        Me.cmbInsurance2.ZColumnName = "insurance_id2"
        Me.cmbInsurance2.ZComboBoxId = 7
        Me.cmbInsurance2.ZControlId = 0
        Me.cmbInsurance2.ZDataType = "Number"
        Me.cmbInsurance2.ZIsKey = False
        Me.cmbInsurance2.ZTableName = Nothing
        '
        'cmbInsurance
        '
        Me.cmbInsurance.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInsurance.Location = New System.Drawing.Point(33, 20)
        Me.cmbInsurance.Name = "cmbInsurance"
        Me.cmbInsurance.Size = New System.Drawing.Size(413, 26)
        Me.cmbInsurance.TabIndex = 2
        Me.cmbInsurance.ZColumnName = "insurance_id"
        Me.cmbInsurance.ZComboBoxId = 7
        Me.cmbInsurance.ZControlId = 0
        Me.cmbInsurance.ZDataType = "Number"
        Me.cmbInsurance.ZIsKey = False
        Me.cmbInsurance.ZTableName = Nothing
        '
        'gbDetails4
        '
        Me.gbDetails4.BackColor = System.Drawing.SystemColors.Control
        Me.gbDetails4.Controls.Add(Me.txtCoverage4)
        Me.gbDetails4.Controls.Add(Me.SwLabel102)
        Me.gbDetails4.Controls.Add(Me.cmbPayType4)
        Me.gbDetails4.Controls.Add(Me.txtDeductible4)
        Me.gbDetails4.Controls.Add(Me.SwLabel103)
        Me.gbDetails4.Controls.Add(Me.SwLabel104)
        Me.gbDetails4.Controls.Add(Me.SwLabel91)
        Me.gbDetails4.Controls.Add(Me.cmbAutoPlace4)
        Me.gbDetails4.Controls.Add(Me.txtInsured4)
        Me.gbDetails4.Controls.Add(Me.txtInsuredType4)
        Me.gbDetails4.Controls.Add(Me.txtInsuredId4)
        Me.gbDetails4.Controls.Add(Me.pbGetInsured4)
        Me.gbDetails4.Controls.Add(Me.txtCopay4)
        Me.gbDetails4.Controls.Add(Me.SwLabel67)
        Me.gbDetails4.Controls.Add(Me.SwLabel68)
        Me.gbDetails4.Controls.Add(Me.dtpInsThruDt4)
        Me.gbDetails4.Controls.Add(Me.txtClaimNo4)
        Me.gbDetails4.Controls.Add(Me.SwLabel69)
        Me.gbDetails4.Controls.Add(Me.SwLabel70)
        Me.gbDetails4.Controls.Add(Me.dtpSignatureOnFile4)
        Me.gbDetails4.Controls.Add(Me.SwLabel72)
        Me.gbDetails4.Controls.Add(Me.cbReleaseSignature4)
        Me.gbDetails4.Controls.Add(Me.cbAcceptAssignment4)
        Me.gbDetails4.Controls.Add(Me.SwLabel73)
        Me.gbDetails4.Controls.Add(Me.dtpInsEffectiveDt4)
        Me.gbDetails4.Controls.Add(Me.txtGroupName4)
        Me.gbDetails4.Controls.Add(Me.SwLabel74)
        Me.gbDetails4.Controls.Add(Me.txtGroupNo4)
        Me.gbDetails4.Controls.Add(Me.SwLabel75)
        Me.gbDetails4.Controls.Add(Me.SwLabel76)
        Me.gbDetails4.Controls.Add(Me.txtPolicy4)
        Me.gbDetails4.Controls.Add(Me.cmbRelationToIns4)
        Me.gbDetails4.Controls.Add(Me.SwLabel77)
        Me.gbDetails4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbDetails4.Location = New System.Drawing.Point(3, 155)
        Me.gbDetails4.Name = "gbDetails4"
        Me.gbDetails4.Size = New System.Drawing.Size(694, 381)
        Me.gbDetails4.TabIndex = 3
        Me.gbDetails4.TabStop = False
        Me.gbDetails4.Text = "Details 4"
        '
        'txtCoverage4
        '
        Me.txtCoverage4.EnableSpellChecking = False
        Me.txtCoverage4.Location = New System.Drawing.Point(444, 243)
        Me.txtCoverage4.MaxLength = 15
        Me.txtCoverage4.Name = "txtCoverage4"
        Me.txtCoverage4.Size = New System.Drawing.Size(87, 24)
        Me.txtCoverage4.TabIndex = 17
        Me.txtCoverage4.Z_Val_FieldReference = Nothing
        Me.txtCoverage4.Z_Val_MaskEdit = ""
        Me.txtCoverage4.Z_Val_RegExPattern = melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.NoCheck
        Me.txtCoverage4.Z_Val_Required = False
        Me.txtCoverage4.Z_Val_ShowErrorIcon = False
        Me.txtCoverage4.Z_Val_ValidationMode = melralin.Solutions.swWindowControls.swTextBox.ValidationModes.NoAlpha
        Me.txtCoverage4.Z_Val_ValidText = "0123456789."
        Me.txtCoverage4.ZColumnName = "coverage_percent4"
        Me.txtCoverage4.ZControlId = 0
        Me.txtCoverage4.ZDataType = "Decimal"
        Me.txtCoverage4.ZIsKey = False
        Me.txtCoverage4.ZNotesMiscKey = False
        Me.txtCoverage4.ZScreenPartId = 0
        Me.txtCoverage4.ZTableName = Nothing
        '
        'SwLabel102
        '
        Me.SwLabel102.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel102.Location = New System.Drawing.Point(7, 211)
        Me.SwLabel102.Name = "SwLabel102"
        Me.SwLabel102.Size = New System.Drawing.Size(102, 24)
        Me.SwLabel102.TabIndex = 63
        Me.SwLabel102.Text = "Pay Type:"
        Me.SwLabel102.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel102.ZControlId = 0
        '
        'cmbPayType4
        '
        Me.cmbPayType4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPayType4.Location = New System.Drawing.Point(115, 211)
        Me.cmbPayType4.Name = "cmbPayType4"
        Me.cmbPayType4.Size = New System.Drawing.Size(181, 26)
        Me.cmbPayType4.TabIndex = 14
        Me.cmbPayType4.ZColumnName = "pay_type4"
        Me.cmbPayType4.ZComboBoxId = -93
        Me.cmbPayType4.ZControlId = 0
        Me.cmbPayType4.ZDataType = "String"
        Me.cmbPayType4.ZIsKey = False
        Me.cmbPayType4.ZTableName = Nothing
        '
        'txtDeductible4
        '
        Me.txtDeductible4.EnableSpellChecking = False
        Me.txtDeductible4.Location = New System.Drawing.Point(115, 273)
        Me.txtDeductible4.MaxLength = 15
        Me.txtDeductible4.Name = "txtDeductible4"
        Me.txtDeductible4.Size = New System.Drawing.Size(87, 24)
        Me.txtDeductible4.TabIndex = 18
        Me.txtDeductible4.Z_Val_FieldReference = Nothing
        Me.txtDeductible4.Z_Val_MaskEdit = ""
        Me.txtDeductible4.Z_Val_RegExPattern = melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.NoCheck
        Me.txtDeductible4.Z_Val_Required = False
        Me.txtDeductible4.Z_Val_ShowErrorIcon = False
        Me.txtDeductible4.Z_Val_ValidationMode = melralin.Solutions.swWindowControls.swTextBox.ValidationModes.NoAlpha
        Me.txtDeductible4.Z_Val_ValidText = "0123456789."
        Me.txtDeductible4.ZColumnName = "deductible4"
        Me.txtDeductible4.ZControlId = 0
        Me.txtDeductible4.ZDataType = "Decimal"
        Me.txtDeductible4.ZIsKey = False
        Me.txtDeductible4.ZNotesMiscKey = False
        Me.txtDeductible4.ZScreenPartId = 0
        Me.txtDeductible4.ZTableName = Nothing
        '
        'SwLabel103
        '
        Me.SwLabel103.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel103.Location = New System.Drawing.Point(7, 271)
        Me.SwLabel103.Name = "SwLabel103"
        Me.SwLabel103.Size = New System.Drawing.Size(103, 24)
        Me.SwLabel103.TabIndex = 62
        Me.SwLabel103.Text = "Deductible:"
        Me.SwLabel103.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel103.ZControlId = 0
        '
        'SwLabel104
        '
        Me.SwLabel104.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel104.Location = New System.Drawing.Point(316, 244)
        Me.SwLabel104.Name = "SwLabel104"
        Me.SwLabel104.Size = New System.Drawing.Size(101, 24)
        Me.SwLabel104.TabIndex = 61
        Me.SwLabel104.Text = "Coverage %:"
        Me.SwLabel104.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel104.ZControlId = 0
        '
        'SwLabel91
        '
        Me.SwLabel91.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel91.Location = New System.Drawing.Point(316, 278)
        Me.SwLabel91.Name = "SwLabel91"
        Me.SwLabel91.Size = New System.Drawing.Size(88, 24)
        Me.SwLabel91.TabIndex = 56
        Me.SwLabel91.Text = "Auto Place:"
        Me.SwLabel91.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel91.ZControlId = 0
        '
        'cmbAutoPlace4
        '
        Me.cmbAutoPlace4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAutoPlace4.Location = New System.Drawing.Point(443, 277)
        Me.cmbAutoPlace4.Name = "cmbAutoPlace4"
        Me.cmbAutoPlace4.Size = New System.Drawing.Size(107, 26)
        Me.cmbAutoPlace4.TabIndex = 15
        Me.cmbAutoPlace4.ZColumnName = "auto_place4"
        Me.cmbAutoPlace4.ZComboBoxId = 2
        Me.cmbAutoPlace4.ZControlId = 0
        Me.cmbAutoPlace4.ZDataType = "String"
        Me.cmbAutoPlace4.ZIsKey = False
        Me.cmbAutoPlace4.ZTableName = Nothing
        '
        'txtInsured4
        '
        Me.txtInsured4.BackColor = System.Drawing.Color.White
        Me.txtInsured4.EnableSpellChecking = False
        Me.txtInsured4.Location = New System.Drawing.Point(115, 63)
        Me.txtInsured4.MaxLength = 15
        Me.txtInsured4.Name = "txtInsured4"
        Me.txtInsured4.ReadOnly = True
        Me.txtInsured4.Size = New System.Drawing.Size(311, 24)
        Me.txtInsured4.TabIndex = 1
        Me.txtInsured4.Z_Val_FieldReference = Nothing
        Me.txtInsured4.Z_Val_MaskEdit = ""
        Me.txtInsured4.Z_Val_RegExPattern = melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.NoCheck
        Me.txtInsured4.Z_Val_Required = False
        Me.txtInsured4.Z_Val_ShowErrorIcon = False
        Me.txtInsured4.Z_Val_ValidationMode = melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtInsured4.Z_Val_ValidText = Nothing
        Me.txtInsured4.ZColumnName = ""
        Me.txtInsured4.ZControlId = 0
        Me.txtInsured4.ZDataType = Nothing
        Me.txtInsured4.ZIsKey = False
        Me.txtInsured4.ZNotesMiscKey = False
        Me.txtInsured4.ZScreenPartId = 0
        Me.txtInsured4.ZTableName = Nothing
        '
        'txtInsuredType4
        '
        Me.txtInsuredType4.EnableSpellChecking = False
        Me.txtInsuredType4.Location = New System.Drawing.Point(308, 63)
        Me.txtInsuredType4.MaxLength = 15
        Me.txtInsuredType4.Name = "txtInsuredType4"
        Me.txtInsuredType4.Size = New System.Drawing.Size(87, 24)
        Me.txtInsuredType4.TabIndex = 55
        Me.txtInsuredType4.Z_Val_FieldReference = Nothing
        Me.txtInsuredType4.Z_Val_MaskEdit = ""
        Me.txtInsuredType4.Z_Val_RegExPattern = melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.NoCheck
        Me.txtInsuredType4.Z_Val_Required = False
        Me.txtInsuredType4.Z_Val_ShowErrorIcon = False
        Me.txtInsuredType4.Z_Val_ValidationMode = melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtInsuredType4.Z_Val_ValidText = ""
        Me.txtInsuredType4.ZColumnName = "insured_type4"
        Me.txtInsuredType4.ZControlId = 0
        Me.txtInsuredType4.ZDataType = Nothing
        Me.txtInsuredType4.ZIsKey = False
        Me.txtInsuredType4.ZNotesMiscKey = False
        Me.txtInsuredType4.ZScreenPartId = 0
        Me.txtInsuredType4.ZTableName = Nothing
        '
        'txtInsuredId4
        '
        Me.txtInsuredId4.EnableSpellChecking = False
        Me.txtInsuredId4.Location = New System.Drawing.Point(201, 63)
        Me.txtInsuredId4.MaxLength = 15
        Me.txtInsuredId4.Name = "txtInsuredId4"
        Me.txtInsuredId4.Size = New System.Drawing.Size(87, 24)
        Me.txtInsuredId4.TabIndex = 54
        Me.txtInsuredId4.Z_Val_FieldReference = Nothing
        Me.txtInsuredId4.Z_Val_MaskEdit = ""
        Me.txtInsuredId4.Z_Val_RegExPattern = melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.NoCheck
        Me.txtInsuredId4.Z_Val_Required = False
        Me.txtInsuredId4.Z_Val_ShowErrorIcon = False
        Me.txtInsuredId4.Z_Val_ValidationMode = melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtInsuredId4.Z_Val_ValidText = ""
        Me.txtInsuredId4.ZColumnName = "insured_id4"
        Me.txtInsuredId4.ZControlId = 0
        Me.txtInsuredId4.ZDataType = "Number"
        Me.txtInsuredId4.ZIsKey = False
        Me.txtInsuredId4.ZNotesMiscKey = False
        Me.txtInsuredId4.ZScreenPartId = 0
        Me.txtInsuredId4.ZTableName = Nothing
        '
        'pbGetInsured4
        '
        Me.pbGetInsured4.Location = New System.Drawing.Point(469, 62)
        Me.pbGetInsured4.Name = "pbGetInsured4"
        Me.pbGetInsured4.Size = New System.Drawing.Size(151, 26)
        Me.pbGetInsured4.TabIndex = 3
        Me.pbGetInsured4.Text = "Get Insured"
        Me.pbGetInsured4.ZControlId = 0
        '
        'txtCopay4
        '
        Me.txtCopay4.EnableSpellChecking = False
        Me.txtCopay4.Location = New System.Drawing.Point(115, 245)
        Me.txtCopay4.MaxLength = 15
        Me.txtCopay4.Name = "txtCopay4"
        Me.txtCopay4.Size = New System.Drawing.Size(87, 24)
        Me.txtCopay4.TabIndex = 16
        Me.txtCopay4.Z_Val_FieldReference = Nothing
        Me.txtCopay4.Z_Val_MaskEdit = ""
        Me.txtCopay4.Z_Val_RegExPattern = melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.NoCheck
        Me.txtCopay4.Z_Val_Required = False
        Me.txtCopay4.Z_Val_ShowErrorIcon = False
        Me.txtCopay4.Z_Val_ValidationMode = melralin.Solutions.swWindowControls.swTextBox.ValidationModes.NoAlpha
        Me.txtCopay4.Z_Val_ValidText = "0123456789"
        Me.txtCopay4.ZColumnName = "insur_copay4"
        Me.txtCopay4.ZControlId = 0
        Me.txtCopay4.ZDataType = Nothing
        Me.txtCopay4.ZIsKey = False
        Me.txtCopay4.ZNotesMiscKey = False
        Me.txtCopay4.ZScreenPartId = 0
        Me.txtCopay4.ZTableName = Nothing
        '
        'SwLabel67
        '
        Me.SwLabel67.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel67.Location = New System.Drawing.Point(7, 243)
        Me.SwLabel67.Name = "SwLabel67"
        Me.SwLabel67.Size = New System.Drawing.Size(69, 24)
        Me.SwLabel67.TabIndex = 47
        Me.SwLabel67.Text = "Copay:"
        Me.SwLabel67.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel67.ZControlId = 0
        '
        'SwLabel68
        '
        Me.SwLabel68.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel68.Location = New System.Drawing.Point(316, 215)
        Me.SwLabel68.Name = "SwLabel68"
        Me.SwLabel68.Size = New System.Drawing.Size(112, 24)
        Me.SwLabel68.TabIndex = 46
        Me.SwLabel68.Text = "Ins Thru Date:"
        Me.SwLabel68.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel68.ZControlId = 0
        '
        'dtpInsThruDt4
        '
        Me.dtpInsThruDt4.Checked = False
        Me.dtpInsThruDt4.Location = New System.Drawing.Point(443, 213)
        Me.dtpInsThruDt4.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpInsThruDt4.Name = "dtpInsThruDt4"
        Me.dtpInsThruDt4.ShowCheckBox = True
        Me.dtpInsThruDt4.Size = New System.Drawing.Size(245, 24)
        Me.dtpInsThruDt4.TabIndex = 13
        Me.dtpInsThruDt4.ZColumnName = "ins_thru_dt4"
        Me.dtpInsThruDt4.ZControlId = 0
        Me.dtpInsThruDt4.ZIsKey = False
        Me.dtpInsThruDt4.ZTableName = Nothing
        '
        'txtClaimNo4
        '
        Me.txtClaimNo4.EnableSpellChecking = False
        Me.txtClaimNo4.Location = New System.Drawing.Point(115, 156)
        Me.txtClaimNo4.MaxLength = 25
        Me.txtClaimNo4.Name = "txtClaimNo4"
        Me.txtClaimNo4.Size = New System.Drawing.Size(181, 24)
        Me.txtClaimNo4.TabIndex = 12
        Me.txtClaimNo4.Z_Val_FieldReference = Nothing
        Me.txtClaimNo4.Z_Val_MaskEdit = ""
        Me.txtClaimNo4.Z_Val_RegExPattern = melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.NoCheck
        Me.txtClaimNo4.Z_Val_Required = False
        Me.txtClaimNo4.Z_Val_ShowErrorIcon = False
        Me.txtClaimNo4.Z_Val_ValidationMode = melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtClaimNo4.Z_Val_ValidText = Nothing
        Me.txtClaimNo4.ZColumnName = "insur_claim_no4"
        Me.txtClaimNo4.ZControlId = 0
        Me.txtClaimNo4.ZDataType = Nothing
        Me.txtClaimNo4.ZIsKey = False
        Me.txtClaimNo4.ZNotesMiscKey = False
        Me.txtClaimNo4.ZScreenPartId = 0
        Me.txtClaimNo4.ZTableName = Nothing
        '
        'SwLabel69
        '
        Me.SwLabel69.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel69.Location = New System.Drawing.Point(7, 156)
        Me.SwLabel69.Name = "SwLabel69"
        Me.SwLabel69.Size = New System.Drawing.Size(88, 24)
        Me.SwLabel69.TabIndex = 43
        Me.SwLabel69.Text = "Claim #:"
        Me.SwLabel69.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel69.ZControlId = 0
        '
        'SwLabel70
        '
        Me.SwLabel70.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel70.Location = New System.Drawing.Point(316, 154)
        Me.SwLabel70.Name = "SwLabel70"
        Me.SwLabel70.Size = New System.Drawing.Size(130, 24)
        Me.SwLabel70.TabIndex = 42
        Me.SwLabel70.Text = "Signature on File:"
        Me.SwLabel70.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel70.ZControlId = 0
        '
        'dtpSignatureOnFile4
        '
        Me.dtpSignatureOnFile4.Checked = False
    End Sub

#End Region


End Class
