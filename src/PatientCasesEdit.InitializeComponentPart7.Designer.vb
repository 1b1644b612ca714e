Partial Public Class PatientCasesEdit
    Inherits Melralin.Solutions.swfrmStandardSave.swfrmStandardSave

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PatientCasesEdit))
        '
        'dtpSignatureOnFile4
        '
        Me.dtpSignatureOnFile4.Location = New System.Drawing.Point(443, 154)
        Me.dtpSignatureOnFile4.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpSignatureOnFile4.Name = "dtpSignatureOnFile4"
        Me.dtpSignatureOnFile4.ShowCheckBox = True
        Me.dtpSignatureOnFile4.Size = New System.Drawing.Size(245, 24)
        Me.dtpSignatureOnFile4.TabIndex = 9
        Me.dtpSignatureOnFile4.ZColumnName = "insur_signature_dt4"
        Me.dtpSignatureOnFile4.ZControlId = 0
        Me.dtpSignatureOnFile4.ZIsKey = False
        Me.dtpSignatureOnFile4.ZTableName = Nothing
        '
        'SwLabel72
        '
        Me.SwLabel72.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel72.Location = New System.Drawing.Point(7, 63)
        Me.SwLabel72.Name = "SwLabel72"
        Me.SwLabel72.Size = New System.Drawing.Size(85, 24)
        Me.SwLabel72.TabIndex = 37
        Me.SwLabel72.Text = "Insured:"
        Me.SwLabel72.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel72.ZControlId = 0
        '
        'cbReleaseSignature4
        '
        Me.cbReleaseSignature4.BackColor = System.Drawing.Color.Transparent
        Me.cbReleaseSignature4.Location = New System.Drawing.Point(319, 184)
        Me.cbReleaseSignature4.Name = "cbReleaseSignature4"
        Me.cbReleaseSignature4.Size = New System.Drawing.Size(245, 25)
        Me.cbReleaseSignature4.TabIndex = 11
        Me.cbReleaseSignature4.Text = "Release of Funds Signature"
        Me.cbReleaseSignature4.UseVisualStyleBackColor = False
        Me.cbReleaseSignature4.ZCheckedColor = 0
        Me.cbReleaseSignature4.ZColumnName = "insur_release_funds4"
        Me.cbReleaseSignature4.ZControlId = 0
        Me.cbReleaseSignature4.ZDatabaseValue = Nothing
        Me.cbReleaseSignature4.ZIsKey = False
        Me.cbReleaseSignature4.ZSaveValue = "Y"
        Me.cbReleaseSignature4.ZTableName = Nothing
        '
        'cbAcceptAssignment4
        '
        Me.cbAcceptAssignment4.BackColor = System.Drawing.Color.Transparent
        Me.cbAcceptAssignment4.Location = New System.Drawing.Point(10, 184)
        Me.cbAcceptAssignment4.Name = "cbAcceptAssignment4"
        Me.cbAcceptAssignment4.Size = New System.Drawing.Size(183, 25)
        Me.cbAcceptAssignment4.TabIndex = 10
        Me.cbAcceptAssignment4.Text = "Accept Assignment"
        Me.cbAcceptAssignment4.UseVisualStyleBackColor = False
        Me.cbAcceptAssignment4.ZCheckedColor = 0
        Me.cbAcceptAssignment4.ZColumnName = "insur_accept_assignment4"
        Me.cbAcceptAssignment4.ZControlId = 0
        Me.cbAcceptAssignment4.ZDatabaseValue = Nothing
        Me.cbAcceptAssignment4.ZIsKey = False
        Me.cbAcceptAssignment4.ZSaveValue = "Y"
        Me.cbAcceptAssignment4.ZTableName = Nothing
        '
        'SwLabel73
        '
        Me.SwLabel73.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel73.Location = New System.Drawing.Point(316, 93)
        Me.SwLabel73.Name = "SwLabel73"
        Me.SwLabel73.Size = New System.Drawing.Size(112, 24)
        Me.SwLabel73.TabIndex = 17
        Me.SwLabel73.Text = "Effective Date:"
        Me.SwLabel73.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel73.ZControlId = 0
        '
        'dtpInsEffectiveDt4
        '
        Me.dtpInsEffectiveDt4.Checked = False
        Me.dtpInsEffectiveDt4.Location = New System.Drawing.Point(443, 95)
        Me.dtpInsEffectiveDt4.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpInsEffectiveDt4.Name = "dtpInsEffectiveDt4"
        Me.dtpInsEffectiveDt4.ShowCheckBox = True
        Me.dtpInsEffectiveDt4.Size = New System.Drawing.Size(245, 24)
        Me.dtpInsEffectiveDt4.TabIndex = 7
        Me.dtpInsEffectiveDt4.ZColumnName = "insur_effective_dt4"
        Me.dtpInsEffectiveDt4.ZControlId = 0
        Me.dtpInsEffectiveDt4.ZIsKey = False
        Me.dtpInsEffectiveDt4.ZTableName = Nothing
        '
        'txtGroupName4
        '
        Me.txtGroupName4.EnableSpellChecking = False
        Me.txtGroupName4.Location = New System.Drawing.Point(443, 124)
        Me.txtGroupName4.MaxLength = 40
        Me.txtGroupName4.Name = "txtGroupName4"
        Me.txtGroupName4.Size = New System.Drawing.Size(245, 24)
        Me.txtGroupName4.TabIndex = 8
        Me.txtGroupName4.Z_Val_FieldReference = Nothing
        Me.txtGroupName4.Z_Val_MaskEdit = ""
        Me.txtGroupName4.Z_Val_RegExPattern = CType(0, Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes)
        Me.txtGroupName4.Z_Val_Required = False
        Me.txtGroupName4.Z_Val_ShowErrorIcon = False
        Me.txtGroupName4.Z_Val_ValidationMode = CType(0, Melralin.Solutions.swWindowControls.swTextBox.ValidationModes)
        Me.txtGroupName4.Z_Val_ValidText = Nothing
        Me.txtGroupName4.ZColumnName = "insur_group_name4"
        Me.txtGroupName4.ZControlId = 0
        Me.txtGroupName4.ZDataType = Nothing
        Me.txtGroupName4.ZIsKey = False
        Me.txtGroupName4.ZNotesMiscKey = False
        Me.txtGroupName4.ZScreenPartId = 0
        Me.txtGroupName4.ZTableName = Nothing
        '
        'SwLabel74
        '
        Me.SwLabel74.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel74.Location = New System.Drawing.Point(316, 124)
        Me.SwLabel74.Name = "SwLabel74"
        Me.SwLabel74.Size = New System.Drawing.Size(102, 24)
        Me.SwLabel74.TabIndex = 14
        Me.SwLabel74.Text = "Group Name:"
        Me.SwLabel74.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel74.ZControlId = 0
        '
        'txtGroupNo4
        '
        Me.txtGroupNo4.EnableSpellChecking = False
        Me.txtGroupNo4.Location = New System.Drawing.Point(115, 124)
        Me.txtGroupNo4.MaxLength = 15
        Me.txtGroupNo4.Name = "txtGroupNo4"
        Me.txtGroupNo4.Size = New System.Drawing.Size(142, 24)
        Me.txtGroupNo4.TabIndex = 5
        Me.txtGroupNo4.Z_Val_FieldReference = Nothing
        Me.txtGroupNo4.Z_Val_MaskEdit = ""
        Me.txtGroupNo4.Z_Val_RegExPattern = CType(0, Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes)
        Me.txtGroupNo4.Z_Val_Required = False
        Me.txtGroupNo4.Z_Val_ShowErrorIcon = False
        Me.txtGroupNo4.Z_Val_ValidationMode = CType(0, Melralin.Solutions.swWindowControls.swTextBox.ValidationModes)
        Me.txtGroupNo4.Z_Val_ValidText = Nothing
        Me.txtGroupNo4.ZColumnName = "insur_group_no4"
        Me.txtGroupNo4.ZControlId = 0
        Me.txtGroupNo4.ZDataType = Nothing
        Me.txtGroupNo4.ZIsKey = False
        Me.txtGroupNo4.ZNotesMiscKey = False
        Me.txtGroupNo4.ZScreenPartId = 0
        Me.txtGroupNo4.ZTableName = Nothing
        '
        'SwLabel75
        '
        Me.SwLabel75.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel75.Location = New System.Drawing.Point(7, 124)
        Me.SwLabel75.Name = "SwLabel75"
        Me.SwLabel75.Size = New System.Drawing.Size(72, 24)
        Me.SwLabel75.TabIndex = 12
        Me.SwLabel75.Text = "Group #:"
        Me.SwLabel75.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel75.ZControlId = 0
        '
        'SwLabel76
        '
        Me.SwLabel76.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel76.Location = New System.Drawing.Point(7, 93)
        Me.SwLabel76.Name = "SwLabel76"
        Me.SwLabel76.Size = New System.Drawing.Size(85, 24)
        Me.SwLabel76.TabIndex = 10
        Me.SwLabel76.Text = "Policy #:"
        Me.SwLabel76.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel76.ZControlId = 0
        '
        'txtPolicy4
        '
        Me.txtPolicy4.EnableSpellChecking = False
        Me.txtPolicy4.Location = New System.Drawing.Point(115, 93)
        Me.txtPolicy4.MaxLength = 20
        Me.txtPolicy4.Name = "txtPolicy4"
        Me.txtPolicy4.Size = New System.Drawing.Size(142, 24)
        Me.txtPolicy4.TabIndex = 4
        Me.txtPolicy4.Z_Val_FieldReference = Nothing
        Me.txtPolicy4.Z_Val_MaskEdit = ""
        Me.txtPolicy4.Z_Val_RegExPattern = CType(0, Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes)
        Me.txtPolicy4.Z_Val_Required = False
        Me.txtPolicy4.Z_Val_ShowErrorIcon = False
        Me.txtPolicy4.Z_Val_ValidationMode = CType(0, Melralin.Solutions.swWindowControls.swTextBox.ValidationModes)
        Me.txtPolicy4.Z_Val_ValidText = Nothing
        Me.txtPolicy4.ZColumnName = "insur_policy_no4"
        Me.txtPolicy4.ZControlId = 0
        Me.txtPolicy4.ZDataType = Nothing
        Me.txtPolicy4.ZIsKey = False
        Me.txtPolicy4.ZNotesMiscKey = False
        Me.txtPolicy4.ZScreenPartId = 0
        Me.txtPolicy4.ZTableName = Nothing
        '
        'cmbRelationToIns4
        '
        Me.cmbRelationToIns4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRelationToIns4.Location = New System.Drawing.Point(182, 20)
        Me.cmbRelationToIns4.Name = "cmbRelationToIns4"
        Me.cmbRelationToIns4.Size = New System.Drawing.Size(200, 26)
        Me.cmbRelationToIns4.TabIndex = 0
        Me.cmbRelationToIns4.ZColumnName = "insur_rel_to_patient4"
        Me.cmbRelationToIns4.ZComboBoxId = -91
        Me.cmbRelationToIns4.ZControlId = 0
        Me.cmbRelationToIns4.ZDataType = ""
        Me.cmbRelationToIns4.ZIsKey = False
        Me.cmbRelationToIns4.ZTableName = Nothing
        '
        'SwLabel77
        '
        Me.SwLabel77.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel77.Location = New System.Drawing.Point(7, 20)
        Me.SwLabel77.Name = "SwLabel77"
        Me.SwLabel77.Size = New System.Drawing.Size(169, 24)
        Me.SwLabel77.TabIndex = 7
        Me.SwLabel77.Text = "Relationship to Insured:"
        Me.SwLabel77.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel77.ZControlId = 0
        '
        'tpBilling
        '
        Me.tpBilling.BackColor = System.Drawing.SystemColors.Control
        Me.tpBilling.Controls.Add(Me.txtSuspendBillingDt)
        Me.tpBilling.Controls.Add(Me.SwLabel114)
        Me.tpBilling.Controls.Add(Me.SwLabel113)
        Me.tpBilling.Controls.Add(Me.pbEditPriorAuth)
        Me.tpBilling.Controls.Add(Me.pbNewPriorAuth)
        Me.tpBilling.Controls.Add(Me.lvPriorAuth)
        Me.tpBilling.Controls.Add(Me.cbSuspendBilling)
        Me.tpBilling.Controls.Add(Me.pbEditCondition)
        Me.tpBilling.Controls.Add(Me.pbNewCondition)
        Me.tpBilling.Controls.Add(Me.fgCondition)
        Me.tpBilling.Location = New System.Drawing.Point(4, 27)
        Me.tpBilling.Name = "tpBilling"
        Me.tpBilling.Size = New System.Drawing.Size(700, 553)
        Me.tpBilling.TabIndex = 9
        Me.tpBilling.Text = "Billing"
        '
        'SwLabel114
        '
        Me.SwLabel114.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel114.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SwLabel114.ForeColor = System.Drawing.Color.RoyalBlue
        Me.SwLabel114.Location = New System.Drawing.Point(9, 311)
        Me.SwLabel114.Name = "SwLabel114"
        Me.SwLabel114.Size = New System.Drawing.Size(179, 23)
        Me.SwLabel114.TabIndex = 76
        Me.SwLabel114.Text = "Prior Authorizations"
        Me.SwLabel114.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel114.ZControlId = 0
        '
        'SwLabel113
        '
        Me.SwLabel113.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel113.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SwLabel113.ForeColor = System.Drawing.Color.RoyalBlue
        Me.SwLabel113.Location = New System.Drawing.Point(9, 11)
        Me.SwLabel113.Name = "SwLabel113"
        Me.SwLabel113.Size = New System.Drawing.Size(169, 23)
        Me.SwLabel113.TabIndex = 75
        Me.SwLabel113.Text = "Condition && Dates"
        Me.SwLabel113.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel113.ZControlId = 0
        '
        'pbEditPriorAuth
        '
        Me.pbEditPriorAuth.Location = New System.Drawing.Point(268, 308)
        Me.pbEditPriorAuth.Name = "pbEditPriorAuth"
        Me.pbEditPriorAuth.Size = New System.Drawing.Size(61, 26)
        Me.pbEditPriorAuth.TabIndex = 74
        Me.pbEditPriorAuth.Text = "Edit"
        Me.pbEditPriorAuth.ZControlId = 0
        '
        'pbNewPriorAuth
        '
        Me.pbNewPriorAuth.Location = New System.Drawing.Point(191, 308)
        Me.pbNewPriorAuth.Name = "pbNewPriorAuth"
        Me.pbNewPriorAuth.Size = New System.Drawing.Size(61, 26)
        Me.pbNewPriorAuth.TabIndex = 73
        Me.pbNewPriorAuth.Text = "New"
        Me.pbNewPriorAuth.ZControlId = 0
        '
        'lvPriorAuth
        '
        Me.lvPriorAuth.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7, Me.ColumnHeader2, Me.ColumnHeader1, Me.ColumnHeader8})
        Me.lvPriorAuth.FullRowSelect = True
        Me.lvPriorAuth.GridLines = True
        Me.lvPriorAuth.HideSelection = False
        Me.lvPriorAuth.Location = New System.Drawing.Point(12, 337)
        Me.lvPriorAuth.MultiSelect = False
        Me.lvPriorAuth.Name = "lvPriorAuth"
        Me.lvPriorAuth.Size = New System.Drawing.Size(672, 98)
        Me.lvPriorAuth.TabIndex = 72
        Me.lvPriorAuth.UseCompatibleStateImageBehavior = False
        Me.lvPriorAuth.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Width = 0
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Insurance"
        Me.ColumnHeader2.Width = 257
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Auth Number"
        Me.ColumnHeader1.Width = 138
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Criteria"
        Me.ColumnHeader8.Width = 246
        '
        'cbSuspendBilling
        '
        Me.cbSuspendBilling.BackColor = System.Drawing.Color.Transparent
        Me.cbSuspendBilling.Location = New System.Drawing.Point(12, 511)
        Me.cbSuspendBilling.Name = "cbSuspendBilling"
        Me.cbSuspendBilling.Size = New System.Drawing.Size(176, 25)
        Me.cbSuspendBilling.TabIndex = 70
        Me.cbSuspendBilling.Text = "Suspend Billing"
        Me.cbSuspendBilling.UseVisualStyleBackColor = False
        Me.cbSuspendBilling.ZCheckedColor = 0
        Me.cbSuspendBilling.ZColumnName = "suspend_billing"
        Me.cbSuspendBilling.ZControlId = 0
        Me.cbSuspendBilling.ZDatabaseValue = Nothing
        Me.cbSuspendBilling.ZIsKey = False
        Me.cbSuspendBilling.ZSaveValue = "Y"
        Me.cbSuspendBilling.ZTableName = Nothing
        '
        'pbEditCondition
        '
        Me.pbEditCondition.Location = New System.Drawing.Point(268, 9)
        Me.pbEditCondition.Name = "pbEditCondition"
        Me.pbEditCondition.Size = New System.Drawing.Size(61, 26)
        Me.pbEditCondition.TabIndex = 69
        Me.pbEditCondition.Text = "Edit"
        Me.pbEditCondition.ZControlId = 0
        '
        'pbNewCondition
        '
        Me.pbNewCondition.Location = New System.Drawing.Point(191, 9)
        Me.pbNewCondition.Name = "pbNewCondition"
        Me.pbNewCondition.Size = New System.Drawing.Size(61, 26)
        Me.pbNewCondition.TabIndex = 68
        Me.pbNewCondition.Text = "New"
        Me.pbNewCondition.ZControlId = 0
        '
        'fgCondition
        '
        Me.fgCondition.AllowEditing = False
        Me.fgCondition.ColumnInfo = "3,0,0,0,0,115,Columns:0{Visible:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Width:202;Caption:""Dates"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "2{Width:397;Caption:""Values" & _
        """;}" & Global.Microsoft.VisualBasic.ChrW(9) & ""
        Me.fgCondition.ExtendLastCol = True
        Me.fgCondition.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fgCondition.Location = New System.Drawing.Point(12, 41)
        Me.fgCondition.Name = "fgCondition"
        Me.fgCondition.Rows.Count = 1
        Me.fgCondition.Rows.DefaultSize = 25
        Me.fgCondition.Size = New System.Drawing.Size(672, 252)
        Me.fgCondition.StyleInfo = resources.GetString("fgCondition.StyleInfo")
        Me.fgCondition.TabIndex = 3
        '
        'pbCopy
        '
        Me.pbCopy.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.pbCopy.Location = New System.Drawing.Point(8, 240)
        Me.pbCopy.Name = "pbCopy"
        Me.pbCopy.Size = New System.Drawing.Size(64, 64)
        Me.pbCopy.TabIndex = 3
        Me.pbCopy.Text = "Copy Other Case"
        Me.pbCopy.ZControlId = 0
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.miDeleteVisit})
        '
        'miDeleteVisit
        '
        Me.miDeleteVisit.Index = 0
        Me.miDeleteVisit.Text = "Delete Image"
        '
        'ContextMenu2
        '
        Me.ContextMenu2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.miDeletePriorAuthItem})
        '
        'miDeletePriorAuthItem
        '
        Me.miDeletePriorAuthItem.Checked = True
        Me.miDeletePriorAuthItem.Index = 0
        Me.miDeletePriorAuthItem.Text = "Delete Item"
        '
        'ContextMenu3
        '
        Me.ContextMenu3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.miDeleteCondition})
        '
        'miDeleteCondition
        '
        Me.miDeleteCondition.Index = 0
        Me.miDeleteCondition.Text = "Delete Item"
        '
        'miDeleteItem
        '
        Me.miDeleteItem.Checked = True
        Me.miDeleteItem.Index = -1
        Me.miDeleteItem.Text = "Delete Item"
        '
        'pbPrintCase
        '
        Me.pbPrintCase.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.pbPrintCase.Location = New System.Drawing.Point(8, 507)
        Me.pbPrintCase.Name = "pbPrintCase"
        Me.pbPrintCase.Size = New System.Drawing.Size(64, 64)
        Me.pbPrintCase.TabIndex = 0
        Me.pbPrintCase.Text = "Print Case"
        Me.pbPrintCase.ZControlId = 0
        '
        'txtSuspendBillingDt
        '
        Me.txtSuspendBillingDt.EnableSpellChecking = False
        Me.txtSuspendBillingDt.Location = New System.Drawing.Point(225, 512)
        Me.txtSuspendBillingDt.MaxLength = 40
        Me.txtSuspendBillingDt.Name = "txtSuspendBillingDt"
        Me.txtSuspendBillingDt.Size = New System.Drawing.Size(104, 24)
        Me.txtSuspendBillingDt.TabIndex = 77
        Me.txtSuspendBillingDt.Z_Val_FieldReference = Nothing
        Me.txtSuspendBillingDt.Z_Val_MaskEdit = ""
        Me.txtSuspendBillingDt.Z_Val_RegExPattern = CType(0, Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes)
        Me.txtSuspendBillingDt.Z_Val_Required = False
        Me.txtSuspendBillingDt.Z_Val_ShowErrorIcon = False
        Me.txtSuspendBillingDt.Z_Val_ValidationMode = CType(0, Melralin.Solutions.swWindowControls.swTextBox.ValidationModes)
        Me.txtSuspendBillingDt.Z_Val_ValidText = Nothing
        Me.txtSuspendBillingDt.ZColumnName = "suspended_dt"
        Me.txtSuspendBillingDt.ZControlId = 0
        Me.txtSuspendBillingDt.ZDataType = "Date"
        Me.txtSuspendBillingDt.ZIsKey = False
        Me.txtSuspendBillingDt.ZNotesMiscKey = False
        Me.txtSuspendBillingDt.ZScreenPartId = 0
        Me.txtSuspendBillingDt.ZTableName = Nothing
        '
        'PatientCasesEdit
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 17)
        Me.ClientSize = New System.Drawing.Size(801, 583)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "PatientCasesEdit"
        Me.Text = "Patient Cases Edit"
        Me.ZScreenId = 202
        Me.ZTableName = "cases"
        Me.Controls.SetChildIndex(Me.pnlStandard, 0)
        Me.Controls.SetChildIndex(Me.TabControl1, 0)
        Me.pnlStandard.ResumeLayout(False)
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        CType(Me.ipCaseSummary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.tpKiosk.ResumeLayout(False)
        Me.tpKiosk.PerformLayout()
        Me.tpInsurance.ResumeLayout(False)
        Me.gbDetails1.ResumeLayout(False)
        Me.gbDetails1.PerformLayout()
        Me.gbDetails2.ResumeLayout(False)
        Me.gbDetails2.PerformLayout()
        Me.gbDetails3.ResumeLayout(False)
        Me.gbDetails3.PerformLayout()
        Me.SwGroupBox2.ResumeLayout(False)
        Me.gbDetails4.ResumeLayout(False)
        Me.gbDetails4.PerformLayout()
        Me.tpBilling.ResumeLayout(False)
        Me.tpBilling.PerformLayout()
        CType(Me.fgCondition, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
