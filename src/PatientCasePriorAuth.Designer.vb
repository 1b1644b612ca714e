<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PatientCasePriorAuth
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.cmbInsurance = New Melralin.Solutions.swWindowControls.swComboBox
        Me.SwLabel56 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel55 = New Melralin.Solutions.swWindowControls.swLabel
        Me.dtpStartDt = New Melralin.Solutions.swWindowControls.swDateTimePicker
        Me.SwLabel1 = New Melralin.Solutions.swWindowControls.swLabel
        Me.dtpEndDt = New Melralin.Solutions.swWindowControls.swDateTimePicker
        Me.txtVisitsAllowed = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel93 = New Melralin.Solutions.swWindowControls.swLabel
        Me.txtAuthNo = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel2 = New Melralin.Solutions.swWindowControls.swLabel
        Me.txtPatientId = New Melralin.Solutions.swWindowControls.swTextBox
        Me.txtCaseId = New Melralin.Solutions.swWindowControls.swTextBox
        Me.txtPriorAuthId = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwTextBox1 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel3 = New Melralin.Solutions.swWindowControls.swLabel
        Me.pnlStandard.SuspendLayout()
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlStandard
        '
        Me.pnlStandard.Size = New System.Drawing.Size(80, 200)
        '
        'cmbInsurance
        '
        Me.cmbInsurance.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInsurance.Location = New System.Drawing.Point(183, 14)
        Me.cmbInsurance.Name = "cmbInsurance"
        Me.cmbInsurance.Size = New System.Drawing.Size(413, 26)
        Me.cmbInsurance.TabIndex = 1
        Me.cmbInsurance.ZColumnName = "insurance_id"
        Me.cmbInsurance.ZComboBoxId = 7
        Me.cmbInsurance.ZControlId = 0
        Me.cmbInsurance.ZDataType = "Number"
        Me.cmbInsurance.ZIsKey = False
        Me.cmbInsurance.ZTableName = Nothing
        '
        'SwLabel56
        '
        Me.SwLabel56.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel56.Location = New System.Drawing.Point(86, 14)
        Me.SwLabel56.Name = "SwLabel56"
        Me.SwLabel56.Size = New System.Drawing.Size(81, 24)
        Me.SwLabel56.TabIndex = 0
        Me.SwLabel56.Text = "Insurance:"
        Me.SwLabel56.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel56.ZControlId = 0
        '
        'SwLabel55
        '
        Me.SwLabel55.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel55.Location = New System.Drawing.Point(86, 75)
        Me.SwLabel55.Name = "SwLabel55"
        Me.SwLabel55.Size = New System.Drawing.Size(81, 24)
        Me.SwLabel55.TabIndex = 4
        Me.SwLabel55.Text = "Start Date:"
        Me.SwLabel55.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel55.ZControlId = 0
        '
        'dtpStartDt
        '
        Me.dtpStartDt.Checked = False
        Me.dtpStartDt.Location = New System.Drawing.Point(183, 78)
        Me.dtpStartDt.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpStartDt.Name = "dtpStartDt"
        Me.dtpStartDt.ShowCheckBox = True
        Me.dtpStartDt.Size = New System.Drawing.Size(245, 24)
        Me.dtpStartDt.TabIndex = 5
        Me.dtpStartDt.ZColumnName = "start_dt"
        Me.dtpStartDt.ZControlId = 0
        Me.dtpStartDt.ZIsKey = False
        Me.dtpStartDt.ZTableName = Nothing
        '
        'SwLabel1
        '
        Me.SwLabel1.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel1.Location = New System.Drawing.Point(86, 105)
        Me.SwLabel1.Name = "SwLabel1"
        Me.SwLabel1.Size = New System.Drawing.Size(81, 24)
        Me.SwLabel1.TabIndex = 6
        Me.SwLabel1.Text = "End Date:"
        Me.SwLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel1.ZControlId = 0
        '
        'dtpEndDt
        '
        Me.dtpEndDt.Checked = False
        Me.dtpEndDt.Location = New System.Drawing.Point(183, 108)
        Me.dtpEndDt.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpEndDt.Name = "dtpEndDt"
        Me.dtpEndDt.ShowCheckBox = True
        Me.dtpEndDt.Size = New System.Drawing.Size(245, 24)
        Me.dtpEndDt.TabIndex = 7
        Me.dtpEndDt.ZColumnName = "end_dt"
        Me.dtpEndDt.ZControlId = 0
        Me.dtpEndDt.ZIsKey = False
        Me.dtpEndDt.ZTableName = Nothing
        '
        'txtVisitsAllowed
        '
        Me.txtVisitsAllowed.EnableSpellChecking = False
        Me.txtVisitsAllowed.Location = New System.Drawing.Point(183, 138)
        Me.txtVisitsAllowed.MaxLength = 15
        Me.txtVisitsAllowed.Name = "txtVisitsAllowed"
        Me.txtVisitsAllowed.Size = New System.Drawing.Size(87, 24)
        Me.txtVisitsAllowed.TabIndex = 9
        Me.txtVisitsAllowed.Z_Val_FieldReference = Nothing
        Me.txtVisitsAllowed.Z_Val_MaskEdit = ""
        Me.txtVisitsAllowed.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.GeneralNoLimit
        Me.txtVisitsAllowed.Z_Val_Required = False
        Me.txtVisitsAllowed.Z_Val_ShowErrorIcon = False
        Me.txtVisitsAllowed.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.IntegerDigitOnly
        Me.txtVisitsAllowed.Z_Val_ValidText = "0123456789"
        Me.txtVisitsAllowed.ZColumnName = "visits_allowed"
        Me.txtVisitsAllowed.ZControlId = 0
        Me.txtVisitsAllowed.ZDataType = ""
        Me.txtVisitsAllowed.ZIsKey = False
        Me.txtVisitsAllowed.ZNotesMiscKey = False
        Me.txtVisitsAllowed.ZScreenPartId = 0
        Me.txtVisitsAllowed.ZTableName = Nothing
        '
        'SwLabel93
        '
        Me.SwLabel93.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel93.Location = New System.Drawing.Point(87, 138)
        Me.SwLabel93.Name = "SwLabel93"
        Me.SwLabel93.Size = New System.Drawing.Size(80, 24)
        Me.SwLabel93.TabIndex = 8
        Me.SwLabel93.Text = "# of Visits:"
        Me.SwLabel93.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel93.ZControlId = 0
        '
        'txtAuthNo
        '
        Me.txtAuthNo.EnableSpellChecking = False
        Me.txtAuthNo.Location = New System.Drawing.Point(183, 46)
        Me.txtAuthNo.MaxLength = 20
        Me.txtAuthNo.Name = "txtAuthNo"
        Me.txtAuthNo.Size = New System.Drawing.Size(245, 24)
        Me.txtAuthNo.TabIndex = 3
        Me.txtAuthNo.Z_Val_FieldReference = Nothing
        Me.txtAuthNo.Z_Val_MaskEdit = ""
        Me.txtAuthNo.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.GeneralNoLimit
        Me.txtAuthNo.Z_Val_Required = False
        Me.txtAuthNo.Z_Val_ShowErrorIcon = False
        Me.txtAuthNo.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.Alpha
        Me.txtAuthNo.Z_Val_ValidText = ""
        Me.txtAuthNo.ZColumnName = "auth_no"
        Me.txtAuthNo.ZControlId = 0
        Me.txtAuthNo.ZDataType = ""
        Me.txtAuthNo.ZIsKey = False
        Me.txtAuthNo.ZNotesMiscKey = False
        Me.txtAuthNo.ZScreenPartId = 0
        Me.txtAuthNo.ZTableName = Nothing
        '
        'SwLabel2
        '
        Me.SwLabel2.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel2.Location = New System.Drawing.Point(87, 46)
        Me.SwLabel2.Name = "SwLabel2"
        Me.SwLabel2.Size = New System.Drawing.Size(80, 24)
        Me.SwLabel2.TabIndex = 2
        Me.SwLabel2.Text = "Auth #:"
        Me.SwLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel2.ZControlId = 0
        '
        'txtPatientId
        '
        Me.txtPatientId.EnableSpellChecking = False
        Me.txtPatientId.Location = New System.Drawing.Point(527, 46)
        Me.txtPatientId.MaxLength = 14
        Me.txtPatientId.Name = "txtPatientId"
        Me.txtPatientId.Size = New System.Drawing.Size(59, 24)
        Me.txtPatientId.TabIndex = 12
        Me.txtPatientId.Visible = False
        Me.txtPatientId.Z_Val_FieldReference = Nothing
        Me.txtPatientId.Z_Val_MaskEdit = ""
        Me.txtPatientId.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.GeneralNoLimit
        Me.txtPatientId.Z_Val_Required = False
        Me.txtPatientId.Z_Val_ShowErrorIcon = False
        Me.txtPatientId.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.Alpha
        Me.txtPatientId.Z_Val_ValidText = Nothing
        Me.txtPatientId.ZColumnName = "patient_id"
        Me.txtPatientId.ZControlId = 0
        Me.txtPatientId.ZDataType = "Number"
        Me.txtPatientId.ZIsKey = True
        Me.txtPatientId.ZNotesMiscKey = False
        Me.txtPatientId.ZScreenPartId = 0
        Me.txtPatientId.ZTableName = Nothing
        '
        'txtCaseId
        '
        Me.txtCaseId.EnableSpellChecking = False
        Me.txtCaseId.Location = New System.Drawing.Point(527, 78)
        Me.txtCaseId.MaxLength = 14
        Me.txtCaseId.Name = "txtCaseId"
        Me.txtCaseId.Size = New System.Drawing.Size(59, 24)
        Me.txtCaseId.TabIndex = 13
        Me.txtCaseId.Visible = False
        Me.txtCaseId.Z_Val_FieldReference = Nothing
        Me.txtCaseId.Z_Val_MaskEdit = ""
        Me.txtCaseId.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.GeneralNoLimit
        Me.txtCaseId.Z_Val_Required = False
        Me.txtCaseId.Z_Val_ShowErrorIcon = False
        Me.txtCaseId.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.Alpha
        Me.txtCaseId.Z_Val_ValidText = Nothing
        Me.txtCaseId.ZColumnName = "case_id"
        Me.txtCaseId.ZControlId = 0
        Me.txtCaseId.ZDataType = "Number"
        Me.txtCaseId.ZIsKey = True
        Me.txtCaseId.ZNotesMiscKey = False
        Me.txtCaseId.ZScreenPartId = 0
        Me.txtCaseId.ZTableName = Nothing
        '
        'txtPriorAuthId
        '
        Me.txtPriorAuthId.EnableSpellChecking = False
        Me.txtPriorAuthId.Location = New System.Drawing.Point(527, 108)
        Me.txtPriorAuthId.MaxLength = 14
        Me.txtPriorAuthId.Name = "txtPriorAuthId"
        Me.txtPriorAuthId.Size = New System.Drawing.Size(59, 24)
        Me.txtPriorAuthId.TabIndex = 14
        Me.txtPriorAuthId.Visible = False
        Me.txtPriorAuthId.Z_Val_FieldReference = Nothing
        Me.txtPriorAuthId.Z_Val_MaskEdit = ""
        Me.txtPriorAuthId.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.GeneralNoLimit
        Me.txtPriorAuthId.Z_Val_Required = False
        Me.txtPriorAuthId.Z_Val_ShowErrorIcon = False
        Me.txtPriorAuthId.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.Alpha
        Me.txtPriorAuthId.Z_Val_ValidText = Nothing
        Me.txtPriorAuthId.ZColumnName = "prior_auth_id"
        Me.txtPriorAuthId.ZControlId = 0
        Me.txtPriorAuthId.ZDataType = "Number"
        Me.txtPriorAuthId.ZIsKey = True
        Me.txtPriorAuthId.ZNotesMiscKey = False
        Me.txtPriorAuthId.ZScreenPartId = 0
        Me.txtPriorAuthId.ZTableName = Nothing
        '
        'SwTextBox1
        '
        Me.SwTextBox1.EnableSpellChecking = False
        Me.SwTextBox1.Location = New System.Drawing.Point(183, 168)
        Me.SwTextBox1.MaxLength = 15
        Me.SwTextBox1.Name = "SwTextBox1"
        Me.SwTextBox1.Size = New System.Drawing.Size(87, 24)
        Me.SwTextBox1.TabIndex = 16
        Me.SwTextBox1.Z_Val_FieldReference = Nothing
        Me.SwTextBox1.Z_Val_MaskEdit = ""
        Me.SwTextBox1.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.GeneralNoLimit
        Me.SwTextBox1.Z_Val_Required = False
        Me.SwTextBox1.Z_Val_ShowErrorIcon = False
        Me.SwTextBox1.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.MultipleWholeNumbers
        Me.SwTextBox1.Z_Val_ValidText = ""
        Me.SwTextBox1.ZColumnName = "allowed_amt"
        Me.SwTextBox1.ZControlId = 0
        Me.SwTextBox1.ZDataType = ""
        Me.SwTextBox1.ZIsKey = False
        Me.SwTextBox1.ZNotesMiscKey = False
        Me.SwTextBox1.ZScreenPartId = 0
        Me.SwTextBox1.ZTableName = Nothing
        '
        'SwLabel3
        '
        Me.SwLabel3.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel3.Location = New System.Drawing.Point(87, 168)
        Me.SwLabel3.Name = "SwLabel3"
        Me.SwLabel3.Size = New System.Drawing.Size(101, 24)
        Me.SwLabel3.TabIndex = 15
        Me.SwLabel3.Text = "Allowed Amt:"
        Me.SwLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel3.ZControlId = 0
        '
        'PatientCasePriorAuth
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(602, 200)
        Me.Controls.Add(Me.SwTextBox1)
        Me.Controls.Add(Me.SwLabel3)
        Me.Controls.Add(Me.txtPriorAuthId)
        Me.Controls.Add(Me.txtCaseId)
        Me.Controls.Add(Me.txtPatientId)
        Me.Controls.Add(Me.txtAuthNo)
        Me.Controls.Add(Me.SwLabel2)
        Me.Controls.Add(Me.txtVisitsAllowed)
        Me.Controls.Add(Me.SwLabel93)
        Me.Controls.Add(Me.SwLabel1)
        Me.Controls.Add(Me.dtpEndDt)
        Me.Controls.Add(Me.SwLabel55)
        Me.Controls.Add(Me.dtpStartDt)
        Me.Controls.Add(Me.SwLabel56)
        Me.Controls.Add(Me.cmbInsurance)
        Me.Name = "PatientCasePriorAuth"
        Me.Text = "Patient Prior Auth"
        Me.ZTableName = "patient_prior_auth"
        Me.Controls.SetChildIndex(Me.pnlStandard, 0)
        Me.Controls.SetChildIndex(Me.cmbInsurance, 0)
        Me.Controls.SetChildIndex(Me.SwLabel56, 0)
        Me.Controls.SetChildIndex(Me.dtpStartDt, 0)
        Me.Controls.SetChildIndex(Me.SwLabel55, 0)
        Me.Controls.SetChildIndex(Me.dtpEndDt, 0)
        Me.Controls.SetChildIndex(Me.SwLabel1, 0)
        Me.Controls.SetChildIndex(Me.SwLabel93, 0)
        Me.Controls.SetChildIndex(Me.txtVisitsAllowed, 0)
        Me.Controls.SetChildIndex(Me.SwLabel2, 0)
        Me.Controls.SetChildIndex(Me.txtAuthNo, 0)
        Me.Controls.SetChildIndex(Me.txtPatientId, 0)
        Me.Controls.SetChildIndex(Me.txtCaseId, 0)
        Me.Controls.SetChildIndex(Me.txtPriorAuthId, 0)
        Me.Controls.SetChildIndex(Me.SwLabel3, 0)
        Me.Controls.SetChildIndex(Me.SwTextBox1, 0)
        Me.pnlStandard.ResumeLayout(False)
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmbInsurance As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents SwLabel56 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel55 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents dtpStartDt As Melralin.Solutions.swWindowControls.swDateTimePicker
    Friend WithEvents SwLabel1 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents dtpEndDt As Melralin.Solutions.swWindowControls.swDateTimePicker
    Friend WithEvents txtVisitsAllowed As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel93 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtAuthNo As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel2 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtPatientId As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtCaseId As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtPriorAuthId As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwTextBox1 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel3 As Melralin.Solutions.swWindowControls.swLabel
End Class
