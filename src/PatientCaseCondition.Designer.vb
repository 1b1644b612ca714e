<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PatientCaseCondition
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
        Me.SwLabel55 = New Melralin.Solutions.swWindowControls.swLabel
        Me.dtpFromDt = New Melralin.Solutions.swWindowControls.swDateTimePicker
        Me.SwLabel1 = New Melralin.Solutions.swWindowControls.swLabel
        Me.dtpToDt = New Melralin.Solutions.swWindowControls.swDateTimePicker
        Me.txtPatientId = New Melralin.Solutions.swWindowControls.swTextBox
        Me.txtCaseId = New Melralin.Solutions.swWindowControls.swTextBox
        Me.txtConditionId = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel2 = New Melralin.Solutions.swWindowControls.swLabel
        Me.dtpOnsetInitialDt = New Melralin.Solutions.swWindowControls.swDateTimePicker
        Me.SwLabel4 = New Melralin.Solutions.swWindowControls.swLabel
        Me.dtpOtherDt = New Melralin.Solutions.swWindowControls.swDateTimePicker
        Me.dtpWorkToDt = New Melralin.Solutions.swWindowControls.swDateTimePicker
        Me.SwLabel6 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel7 = New Melralin.Solutions.swWindowControls.swLabel
        Me.dtpWorkFromDt = New Melralin.Solutions.swWindowControls.swDateTimePicker
        Me.dtpHospitalToDt = New Melralin.Solutions.swWindowControls.swDateTimePicker
        Me.SwLabel8 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel9 = New Melralin.Solutions.swWindowControls.swLabel
        Me.dtpHospitalFromDt = New Melralin.Solutions.swWindowControls.swDateTimePicker
        Me.txtBox19 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel10 = New Melralin.Solutions.swWindowControls.swLabel
        Me.cmbOnsetInitialType = New Melralin.Solutions.swWindowControls.swComboBox
        Me.cmbOtherType = New Melralin.Solutions.swWindowControls.swComboBox
        Me.SwLabel3 = New Melralin.Solutions.swWindowControls.swLabel
        Me.cmbConditionCode = New Melralin.Solutions.swWindowControls.swComboBox
        Me.cbOverrideBox14WithOnsetDt = New Melralin.Solutions.swWindowControls.swCheckBox
        Me.SwLabel5 = New Melralin.Solutions.swWindowControls.swLabel
        Me.txtOccurenceCode1 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.dtpOccurenceDt1 = New Melralin.Solutions.swWindowControls.swDateTimePicker
        Me.dtpOccurenceDt2 = New Melralin.Solutions.swWindowControls.swDateTimePicker
        Me.txtOccurenceCode2 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.dtpOccurenceDt4 = New Melralin.Solutions.swWindowControls.swDateTimePicker
        Me.txtOccurenceCode4 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.dtpOccurenceDt3 = New Melralin.Solutions.swWindowControls.swDateTimePicker
        Me.txtOccurenceCode3 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel11 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwTextBox1 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwTextBox2 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel12 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwTextBox4 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel13 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel14 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwTextBox3 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel15 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwTextBox5 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.pnlStandard.SuspendLayout()
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlStandard
        '
        Me.pnlStandard.Size = New System.Drawing.Size(80, 407)
        '
        'SwLabel55
        '
        Me.SwLabel55.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel55.Location = New System.Drawing.Point(86, 11)
        Me.SwLabel55.Name = "SwLabel55"
        Me.SwLabel55.Size = New System.Drawing.Size(154, 24)
        Me.SwLabel55.TabIndex = 4
        Me.SwLabel55.Text = "Effective From Date:"
        Me.SwLabel55.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel55.ZControlId = 0
        '
        'dtpFromDt
        '
        Me.dtpFromDt.Checked = False
        Me.dtpFromDt.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFromDt.Location = New System.Drawing.Point(290, 9)
        Me.dtpFromDt.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpFromDt.Name = "dtpFromDt"
        Me.dtpFromDt.ShowCheckBox = True
        Me.dtpFromDt.Size = New System.Drawing.Size(171, 24)
        Me.dtpFromDt.TabIndex = 0
        Me.dtpFromDt.ZColumnName = "start_dt"
        Me.dtpFromDt.ZControlId = 0
        Me.dtpFromDt.ZIsKey = False
        Me.dtpFromDt.ZTableName = Nothing
        '
        'SwLabel1
        '
        Me.SwLabel1.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel1.Location = New System.Drawing.Point(476, 9)
        Me.SwLabel1.Name = "SwLabel1"
        Me.SwLabel1.Size = New System.Drawing.Size(73, 24)
        Me.SwLabel1.TabIndex = 6
        Me.SwLabel1.Text = "To Date:"
        Me.SwLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel1.ZControlId = 0
        '
        'dtpToDt
        '
        Me.dtpToDt.Checked = False
        Me.dtpToDt.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpToDt.Location = New System.Drawing.Point(544, 9)
        Me.dtpToDt.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpToDt.Name = "dtpToDt"
        Me.dtpToDt.ShowCheckBox = True
        Me.dtpToDt.Size = New System.Drawing.Size(171, 24)
        Me.dtpToDt.TabIndex = 1
        Me.dtpToDt.ZColumnName = "end_dt"
        Me.dtpToDt.ZControlId = 0
        Me.dtpToDt.ZIsKey = False
        Me.dtpToDt.ZTableName = Nothing
        '
        'txtPatientId
        '
        Me.txtPatientId.EnableSpellChecking = False
        Me.txtPatientId.Location = New System.Drawing.Point(522, 34)
        Me.txtPatientId.MaxLength = 14
        Me.txtPatientId.Name = "txtPatientId"
        Me.txtPatientId.Size = New System.Drawing.Size(59, 24)
        Me.txtPatientId.TabIndex = 12
        Me.txtPatientId.Visible = False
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
        'txtCaseId
        '
        Me.txtCaseId.EnableSpellChecking = False
        Me.txtCaseId.Location = New System.Drawing.Point(599, 34)
        Me.txtCaseId.MaxLength = 14
        Me.txtCaseId.Name = "txtCaseId"
        Me.txtCaseId.Size = New System.Drawing.Size(59, 24)
        Me.txtCaseId.TabIndex = 13
        Me.txtCaseId.Visible = False
        Me.txtCaseId.Z_Val_FieldReference = Nothing
        Me.txtCaseId.Z_Val_MaskEdit = ""
        Me.txtCaseId.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtCaseId.Z_Val_Required = False
        Me.txtCaseId.Z_Val_ShowErrorIcon = False
        Me.txtCaseId.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtCaseId.Z_Val_ValidText = Nothing
        Me.txtCaseId.ZColumnName = "case_id"
        Me.txtCaseId.ZControlId = 0
        Me.txtCaseId.ZDataType = "Number"
        Me.txtCaseId.ZIsKey = True
        Me.txtCaseId.ZNotesMiscKey = False
        Me.txtCaseId.ZScreenPartId = 0
        Me.txtCaseId.ZTableName = Nothing
        '
        'txtConditionId
        '
        Me.txtConditionId.EnableSpellChecking = False
        Me.txtConditionId.Location = New System.Drawing.Point(664, 34)
        Me.txtConditionId.MaxLength = 14
        Me.txtConditionId.Name = "txtConditionId"
        Me.txtConditionId.Size = New System.Drawing.Size(59, 24)
        Me.txtConditionId.TabIndex = 14
        Me.txtConditionId.Visible = False
        Me.txtConditionId.Z_Val_FieldReference = Nothing
        Me.txtConditionId.Z_Val_MaskEdit = ""
        Me.txtConditionId.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtConditionId.Z_Val_Required = False
        Me.txtConditionId.Z_Val_ShowErrorIcon = False
        Me.txtConditionId.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtConditionId.Z_Val_ValidText = Nothing
        Me.txtConditionId.ZColumnName = "condition_id"
        Me.txtConditionId.ZControlId = 0
        Me.txtConditionId.ZDataType = "Number"
        Me.txtConditionId.ZIsKey = True
        Me.txtConditionId.ZNotesMiscKey = False
        Me.txtConditionId.ZScreenPartId = 0
        Me.txtConditionId.ZTableName = Nothing
        '
        'SwLabel2
        '
        Me.SwLabel2.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel2.Location = New System.Drawing.Point(86, 60)
        Me.SwLabel2.Name = "SwLabel2"
        Me.SwLabel2.Size = New System.Drawing.Size(164, 24)
        Me.SwLabel2.TabIndex = 15
        Me.SwLabel2.Text = "Onset/Initial Date:"
        Me.SwLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel2.ZControlId = 0
        '
        'dtpOnsetInitialDt
        '
        Me.dtpOnsetInitialDt.Checked = False
        Me.dtpOnsetInitialDt.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpOnsetInitialDt.Location = New System.Drawing.Point(290, 60)
        Me.dtpOnsetInitialDt.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpOnsetInitialDt.Name = "dtpOnsetInitialDt"
        Me.dtpOnsetInitialDt.ShowCheckBox = True
        Me.dtpOnsetInitialDt.Size = New System.Drawing.Size(171, 24)
        Me.dtpOnsetInitialDt.TabIndex = 2
        Me.dtpOnsetInitialDt.ZColumnName = "onset_initial_dt"
        Me.dtpOnsetInitialDt.ZControlId = 0
        Me.dtpOnsetInitialDt.ZIsKey = False
        Me.dtpOnsetInitialDt.ZTableName = Nothing
        '
        'SwLabel4
        '
        Me.SwLabel4.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel4.Location = New System.Drawing.Point(86, 90)
        Me.SwLabel4.Name = "SwLabel4"
        Me.SwLabel4.Size = New System.Drawing.Size(154, 24)
        Me.SwLabel4.TabIndex = 19
        Me.SwLabel4.Text = "Other Date:"
        Me.SwLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel4.ZControlId = 0
        '
        'dtpOtherDt
        '
        Me.dtpOtherDt.Checked = False
        Me.dtpOtherDt.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpOtherDt.Location = New System.Drawing.Point(290, 91)
        Me.dtpOtherDt.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpOtherDt.Name = "dtpOtherDt"
        Me.dtpOtherDt.ShowCheckBox = True
        Me.dtpOtherDt.Size = New System.Drawing.Size(171, 24)
        Me.dtpOtherDt.TabIndex = 4
        Me.dtpOtherDt.ZColumnName = "other_dt"
        Me.dtpOtherDt.ZControlId = 0
        Me.dtpOtherDt.ZIsKey = False
        Me.dtpOtherDt.ZTableName = Nothing
        '
        'dtpWorkToDt
        '
        Me.dtpWorkToDt.Checked = False
        Me.dtpWorkToDt.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpWorkToDt.Location = New System.Drawing.Point(544, 123)
        Me.dtpWorkToDt.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpWorkToDt.Name = "dtpWorkToDt"
        Me.dtpWorkToDt.ShowCheckBox = True
        Me.dtpWorkToDt.Size = New System.Drawing.Size(171, 24)
        Me.dtpWorkToDt.TabIndex = 7
        Me.dtpWorkToDt.ZColumnName = "unable_work_to_dt"
        Me.dtpWorkToDt.ZControlId = 0
        Me.dtpWorkToDt.ZIsKey = False
        Me.dtpWorkToDt.ZTableName = Nothing
        '
        'SwLabel6
        '
        Me.SwLabel6.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel6.Location = New System.Drawing.Point(476, 123)
        Me.SwLabel6.Name = "SwLabel6"
        Me.SwLabel6.Size = New System.Drawing.Size(73, 24)
        Me.SwLabel6.TabIndex = 25
        Me.SwLabel6.Text = "To Date:"
        Me.SwLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel6.ZControlId = 0
        '
        'SwLabel7
        '
        Me.SwLabel7.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel7.Location = New System.Drawing.Point(86, 125)
        Me.SwLabel7.Name = "SwLabel7"
        Me.SwLabel7.Size = New System.Drawing.Size(203, 24)
        Me.SwLabel7.TabIndex = 23
        Me.SwLabel7.Text = "Unable To Work From Date:"
        Me.SwLabel7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel7.ZControlId = 0
        '
        'dtpWorkFromDt
        '
        Me.dtpWorkFromDt.Checked = False
        Me.dtpWorkFromDt.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpWorkFromDt.Location = New System.Drawing.Point(290, 123)
        Me.dtpWorkFromDt.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpWorkFromDt.Name = "dtpWorkFromDt"
        Me.dtpWorkFromDt.ShowCheckBox = True
        Me.dtpWorkFromDt.Size = New System.Drawing.Size(171, 24)
        Me.dtpWorkFromDt.TabIndex = 6
        Me.dtpWorkFromDt.ZColumnName = "unable_work_from_dt"
        Me.dtpWorkFromDt.ZControlId = 0
        Me.dtpWorkFromDt.ZIsKey = False
        Me.dtpWorkFromDt.ZTableName = Nothing
        '
        'dtpHospitalToDt
        '
        Me.dtpHospitalToDt.Checked = False
        Me.dtpHospitalToDt.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpHospitalToDt.Location = New System.Drawing.Point(544, 153)
        Me.dtpHospitalToDt.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpHospitalToDt.Name = "dtpHospitalToDt"
        Me.dtpHospitalToDt.ShowCheckBox = True
        Me.dtpHospitalToDt.Size = New System.Drawing.Size(171, 24)
        Me.dtpHospitalToDt.TabIndex = 9
        Me.dtpHospitalToDt.ZColumnName = "hospital_to_dt"
        Me.dtpHospitalToDt.ZControlId = 0
        Me.dtpHospitalToDt.ZIsKey = False
        Me.dtpHospitalToDt.ZTableName = Nothing
        '
        'SwLabel8
        '
        Me.SwLabel8.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel8.Location = New System.Drawing.Point(476, 153)
        Me.SwLabel8.Name = "SwLabel8"
        Me.SwLabel8.Size = New System.Drawing.Size(73, 24)
        Me.SwLabel8.TabIndex = 29
        Me.SwLabel8.Text = "To Date:"
        Me.SwLabel8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel8.ZControlId = 0
        '
        'SwLabel9
        '
        Me.SwLabel9.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel9.Location = New System.Drawing.Point(86, 155)
        Me.SwLabel9.Name = "SwLabel9"
        Me.SwLabel9.Size = New System.Drawing.Size(203, 24)
        Me.SwLabel9.TabIndex = 27
        Me.SwLabel9.Text = "Hospitalization Date:"
        Me.SwLabel9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel9.ZControlId = 0
        '
        'dtpHospitalFromDt
        '
        Me.dtpHospitalFromDt.Checked = False
        Me.dtpHospitalFromDt.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpHospitalFromDt.Location = New System.Drawing.Point(290, 153)
        Me.dtpHospitalFromDt.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpHospitalFromDt.Name = "dtpHospitalFromDt"
        Me.dtpHospitalFromDt.ShowCheckBox = True
        Me.dtpHospitalFromDt.Size = New System.Drawing.Size(171, 24)
        Me.dtpHospitalFromDt.TabIndex = 8
        Me.dtpHospitalFromDt.ZColumnName = "hospital_from_dt"
        Me.dtpHospitalFromDt.ZControlId = 0
        Me.dtpHospitalFromDt.ZIsKey = False
        Me.dtpHospitalFromDt.ZTableName = Nothing
        '
        'txtBox19
        '
        Me.txtBox19.EnableSpellChecking = False
        Me.txtBox19.Location = New System.Drawing.Point(290, 183)
        Me.txtBox19.MaxLength = 30
        Me.txtBox19.Name = "txtBox19"
        Me.txtBox19.Size = New System.Drawing.Size(425, 24)
        Me.txtBox19.TabIndex = 10
        Me.txtBox19.Z_Val_FieldReference = Nothing
        Me.txtBox19.Z_Val_MaskEdit = ""
        Me.txtBox19.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtBox19.Z_Val_Required = False
        Me.txtBox19.Z_Val_ShowErrorIcon = False
        Me.txtBox19.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtBox19.Z_Val_ValidText = Nothing
        Me.txtBox19.ZColumnName = "box_19"
        Me.txtBox19.ZControlId = 0
        Me.txtBox19.ZDataType = ""
        Me.txtBox19.ZIsKey = False
        Me.txtBox19.ZNotesMiscKey = False
        Me.txtBox19.ZScreenPartId = 0
        Me.txtBox19.ZTableName = Nothing
        '
        'SwLabel10
        '
        Me.SwLabel10.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel10.Location = New System.Drawing.Point(86, 183)
        Me.SwLabel10.Name = "SwLabel10"
        Me.SwLabel10.Size = New System.Drawing.Size(203, 24)
        Me.SwLabel10.TabIndex = 32
        Me.SwLabel10.Text = "Box 19:"
        Me.SwLabel10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel10.ZControlId = 0
        '
        'cmbOnsetInitialType
        '
        Me.cmbOnsetInitialType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOnsetInitialType.Location = New System.Drawing.Point(479, 60)
        Me.cmbOnsetInitialType.Name = "cmbOnsetInitialType"
        Me.cmbOnsetInitialType.Size = New System.Drawing.Size(236, 26)
        Me.cmbOnsetInitialType.TabIndex = 3
        Me.cmbOnsetInitialType.ZColumnName = "onset_initial_dt_type"
        Me.cmbOnsetInitialType.ZComboBoxId = -121
        Me.cmbOnsetInitialType.ZControlId = 0
        Me.cmbOnsetInitialType.ZDataType = ""
        Me.cmbOnsetInitialType.ZIsKey = False
        Me.cmbOnsetInitialType.ZTableName = Nothing
        '
        'cmbOtherType
        '
        Me.cmbOtherType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOtherType.Location = New System.Drawing.Point(479, 90)
        Me.cmbOtherType.Name = "cmbOtherType"
        Me.cmbOtherType.Size = New System.Drawing.Size(236, 26)
        Me.cmbOtherType.TabIndex = 5
        Me.cmbOtherType.ZColumnName = "other_dt_type"
        Me.cmbOtherType.ZComboBoxId = -94
        Me.cmbOtherType.ZControlId = 0
        Me.cmbOtherType.ZDataType = ""
        Me.cmbOtherType.ZIsKey = False
        Me.cmbOtherType.ZTableName = Nothing
        '
        'SwLabel3
        '
        Me.SwLabel3.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel3.Location = New System.Drawing.Point(86, 220)
        Me.SwLabel3.Name = "SwLabel3"
        Me.SwLabel3.Size = New System.Drawing.Size(203, 24)
        Me.SwLabel3.TabIndex = 35
        Me.SwLabel3.Text = "Condition Code:"
        Me.SwLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel3.ZControlId = 0
        '
        'cmbConditionCode
        '
        Me.cmbConditionCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbConditionCode.Location = New System.Drawing.Point(290, 220)
        Me.cmbConditionCode.Name = "cmbConditionCode"
        Me.cmbConditionCode.Size = New System.Drawing.Size(425, 26)
        Me.cmbConditionCode.TabIndex = 11
        Me.cmbConditionCode.ZColumnName = "condition_code"
        Me.cmbConditionCode.ZComboBoxId = -124
        Me.cmbConditionCode.ZControlId = 0
        Me.cmbConditionCode.ZDataType = ""
        Me.cmbConditionCode.ZIsKey = False
        Me.cmbConditionCode.ZTableName = Nothing
        '
        'cbOverrideBox14WithOnsetDt
        '
        Me.cbOverrideBox14WithOnsetDt.BackColor = System.Drawing.Color.Transparent
        Me.cbOverrideBox14WithOnsetDt.Location = New System.Drawing.Point(290, 252)
        Me.cbOverrideBox14WithOnsetDt.Name = "cbOverrideBox14WithOnsetDt"
        Me.cbOverrideBox14WithOnsetDt.Size = New System.Drawing.Size(275, 25)
        Me.cbOverrideBox14WithOnsetDt.TabIndex = 12
        Me.cbOverrideBox14WithOnsetDt.Text = "Onset/Initial Date Overrides Box 14"
        Me.cbOverrideBox14WithOnsetDt.UseVisualStyleBackColor = False
        Me.cbOverrideBox14WithOnsetDt.ZCheckedColor = 0
        Me.cbOverrideBox14WithOnsetDt.ZColumnName = "onset_override_box14"
        Me.cbOverrideBox14WithOnsetDt.ZControlId = 0
        Me.cbOverrideBox14WithOnsetDt.ZDatabaseValue = Nothing
        Me.cbOverrideBox14WithOnsetDt.ZIsKey = False
        Me.cbOverrideBox14WithOnsetDt.ZSaveValue = "Y"
        Me.cbOverrideBox14WithOnsetDt.ZTableName = Nothing
        '
        'SwLabel5
        '
        Me.SwLabel5.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel5.Location = New System.Drawing.Point(86, 283)
        Me.SwLabel5.Name = "SwLabel5"
        Me.SwLabel5.Size = New System.Drawing.Size(203, 24)
        Me.SwLabel5.TabIndex = 37
        Me.SwLabel5.Text = "Occurence Codes:"
        Me.SwLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel5.ZControlId = 0
        '
        'txtOccurenceCode1
        '
        Me.txtOccurenceCode1.EnableSpellChecking = False
        Me.txtOccurenceCode1.Location = New System.Drawing.Point(290, 283)
        Me.txtOccurenceCode1.MaxLength = 3
        Me.txtOccurenceCode1.Name = "txtOccurenceCode1"
        Me.txtOccurenceCode1.Size = New System.Drawing.Size(32, 24)
        Me.txtOccurenceCode1.TabIndex = 36
        Me.txtOccurenceCode1.Z_Val_FieldReference = Nothing
        Me.txtOccurenceCode1.Z_Val_MaskEdit = ""
        Me.txtOccurenceCode1.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtOccurenceCode1.Z_Val_Required = False
        Me.txtOccurenceCode1.Z_Val_ShowErrorIcon = False
        Me.txtOccurenceCode1.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtOccurenceCode1.Z_Val_ValidText = Nothing
        Me.txtOccurenceCode1.ZColumnName = "occurence_code_1"
        Me.txtOccurenceCode1.ZControlId = 0
        Me.txtOccurenceCode1.ZDataType = ""
        Me.txtOccurenceCode1.ZIsKey = False
        Me.txtOccurenceCode1.ZNotesMiscKey = False
        Me.txtOccurenceCode1.ZScreenPartId = 0
        Me.txtOccurenceCode1.ZTableName = Nothing
        '
        'dtpOccurenceDt1
        '
        Me.dtpOccurenceDt1.Checked = False
        Me.dtpOccurenceDt1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpOccurenceDt1.Location = New System.Drawing.Point(328, 281)
        Me.dtpOccurenceDt1.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpOccurenceDt1.Name = "dtpOccurenceDt1"
        Me.dtpOccurenceDt1.ShowCheckBox = True
        Me.dtpOccurenceDt1.Size = New System.Drawing.Size(171, 24)
        Me.dtpOccurenceDt1.TabIndex = 38
        Me.dtpOccurenceDt1.ZColumnName = "occurence_dt_1"
        Me.dtpOccurenceDt1.ZControlId = 0
        Me.dtpOccurenceDt1.ZIsKey = False
        Me.dtpOccurenceDt1.ZTableName = Nothing
        '
        'dtpOccurenceDt2
        '
        Me.dtpOccurenceDt2.Checked = False
        Me.dtpOccurenceDt2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpOccurenceDt2.Location = New System.Drawing.Point(552, 283)
        Me.dtpOccurenceDt2.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpOccurenceDt2.Name = "dtpOccurenceDt2"
        Me.dtpOccurenceDt2.ShowCheckBox = True
        Me.dtpOccurenceDt2.Size = New System.Drawing.Size(171, 24)
        Me.dtpOccurenceDt2.TabIndex = 40
        Me.dtpOccurenceDt2.ZColumnName = "occurence_dt_2"
        Me.dtpOccurenceDt2.ZControlId = 0
        Me.dtpOccurenceDt2.ZIsKey = False
        Me.dtpOccurenceDt2.ZTableName = Nothing
        '
        'txtOccurenceCode2
        '
        Me.txtOccurenceCode2.EnableSpellChecking = False
        Me.txtOccurenceCode2.Location = New System.Drawing.Point(514, 285)
        Me.txtOccurenceCode2.MaxLength = 3
        Me.txtOccurenceCode2.Name = "txtOccurenceCode2"
        Me.txtOccurenceCode2.Size = New System.Drawing.Size(32, 24)
        Me.txtOccurenceCode2.TabIndex = 39
        Me.txtOccurenceCode2.Z_Val_FieldReference = Nothing
        Me.txtOccurenceCode2.Z_Val_MaskEdit = ""
        Me.txtOccurenceCode2.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtOccurenceCode2.Z_Val_Required = False
        Me.txtOccurenceCode2.Z_Val_ShowErrorIcon = False
        Me.txtOccurenceCode2.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtOccurenceCode2.Z_Val_ValidText = Nothing
        Me.txtOccurenceCode2.ZColumnName = "occurence_code_2"
        Me.txtOccurenceCode2.ZControlId = 0
        Me.txtOccurenceCode2.ZDataType = ""
        Me.txtOccurenceCode2.ZIsKey = False
        Me.txtOccurenceCode2.ZNotesMiscKey = False
        Me.txtOccurenceCode2.ZScreenPartId = 0
        Me.txtOccurenceCode2.ZTableName = Nothing
        '
        'dtpOccurenceDt4
        '
        Me.dtpOccurenceDt4.Checked = False
        Me.dtpOccurenceDt4.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpOccurenceDt4.Location = New System.Drawing.Point(552, 313)
        Me.dtpOccurenceDt4.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpOccurenceDt4.Name = "dtpOccurenceDt4"
        Me.dtpOccurenceDt4.ShowCheckBox = True
        Me.dtpOccurenceDt4.Size = New System.Drawing.Size(171, 24)
        Me.dtpOccurenceDt4.TabIndex = 44
        Me.dtpOccurenceDt4.ZColumnName = "occurence_dt_4"
        Me.dtpOccurenceDt4.ZControlId = 0
        Me.dtpOccurenceDt4.ZIsKey = False
        Me.dtpOccurenceDt4.ZTableName = Nothing
        '
        'txtOccurenceCode4
        '
        Me.txtOccurenceCode4.EnableSpellChecking = False
        Me.txtOccurenceCode4.Location = New System.Drawing.Point(514, 315)
        Me.txtOccurenceCode4.MaxLength = 3
        Me.txtOccurenceCode4.Name = "txtOccurenceCode4"
        Me.txtOccurenceCode4.Size = New System.Drawing.Size(32, 24)
        Me.txtOccurenceCode4.TabIndex = 43
        Me.txtOccurenceCode4.Z_Val_FieldReference = Nothing
        Me.txtOccurenceCode4.Z_Val_MaskEdit = ""
        Me.txtOccurenceCode4.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtOccurenceCode4.Z_Val_Required = False
        Me.txtOccurenceCode4.Z_Val_ShowErrorIcon = False
        Me.txtOccurenceCode4.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtOccurenceCode4.Z_Val_ValidText = Nothing
        Me.txtOccurenceCode4.ZColumnName = "occurence_code_4"
        Me.txtOccurenceCode4.ZControlId = 0
        Me.txtOccurenceCode4.ZDataType = ""
        Me.txtOccurenceCode4.ZIsKey = False
        Me.txtOccurenceCode4.ZNotesMiscKey = False
        Me.txtOccurenceCode4.ZScreenPartId = 0
        Me.txtOccurenceCode4.ZTableName = Nothing
        '
        'dtpOccurenceDt3
        '
        Me.dtpOccurenceDt3.Checked = False
        Me.dtpOccurenceDt3.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpOccurenceDt3.Location = New System.Drawing.Point(328, 311)
        Me.dtpOccurenceDt3.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpOccurenceDt3.Name = "dtpOccurenceDt3"
        Me.dtpOccurenceDt3.ShowCheckBox = True
        Me.dtpOccurenceDt3.Size = New System.Drawing.Size(171, 24)
        Me.dtpOccurenceDt3.TabIndex = 42
        Me.dtpOccurenceDt3.ZColumnName = "occurence_dt_3"
        Me.dtpOccurenceDt3.ZControlId = 0
        Me.dtpOccurenceDt3.ZIsKey = False
        Me.dtpOccurenceDt3.ZTableName = Nothing
        '
        'txtOccurenceCode3
        '
        Me.txtOccurenceCode3.EnableSpellChecking = False
        Me.txtOccurenceCode3.Location = New System.Drawing.Point(290, 313)
        Me.txtOccurenceCode3.MaxLength = 3
        Me.txtOccurenceCode3.Name = "txtOccurenceCode3"
        Me.txtOccurenceCode3.Size = New System.Drawing.Size(32, 24)
        Me.txtOccurenceCode3.TabIndex = 41
        Me.txtOccurenceCode3.Z_Val_FieldReference = Nothing
        Me.txtOccurenceCode3.Z_Val_MaskEdit = ""
        Me.txtOccurenceCode3.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtOccurenceCode3.Z_Val_Required = False
        Me.txtOccurenceCode3.Z_Val_ShowErrorIcon = False
        Me.txtOccurenceCode3.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtOccurenceCode3.Z_Val_ValidText = Nothing
        Me.txtOccurenceCode3.ZColumnName = "occurence_code_3"
        Me.txtOccurenceCode3.ZControlId = 0
        Me.txtOccurenceCode3.ZDataType = ""
        Me.txtOccurenceCode3.ZIsKey = False
        Me.txtOccurenceCode3.ZNotesMiscKey = False
        Me.txtOccurenceCode3.ZScreenPartId = 0
        Me.txtOccurenceCode3.ZTableName = Nothing
        '
        'SwLabel11
        '
        Me.SwLabel11.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel11.Location = New System.Drawing.Point(86, 343)
        Me.SwLabel11.Name = "SwLabel11"
        Me.SwLabel11.Size = New System.Drawing.Size(203, 24)
        Me.SwLabel11.TabIndex = 46
        Me.SwLabel11.Text = "Type Of Bill:"
        Me.SwLabel11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel11.ZControlId = 0
        '
        'SwTextBox1
        '
        Me.SwTextBox1.EnableSpellChecking = False
        Me.SwTextBox1.Location = New System.Drawing.Point(290, 343)
        Me.SwTextBox1.MaxLength = 5
        Me.SwTextBox1.Name = "SwTextBox1"
        Me.SwTextBox1.Size = New System.Drawing.Size(48, 24)
        Me.SwTextBox1.TabIndex = 45
        Me.SwTextBox1.Z_Val_FieldReference = Nothing
        Me.SwTextBox1.Z_Val_MaskEdit = ""
        Me.SwTextBox1.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.SwTextBox1.Z_Val_Required = False
        Me.SwTextBox1.Z_Val_ShowErrorIcon = False
        Me.SwTextBox1.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.SwTextBox1.Z_Val_ValidText = Nothing
        Me.SwTextBox1.ZColumnName = "type_of_bill_1"
        Me.SwTextBox1.ZControlId = 0
        Me.SwTextBox1.ZDataType = ""
        Me.SwTextBox1.ZIsKey = False
        Me.SwTextBox1.ZNotesMiscKey = False
        Me.SwTextBox1.ZScreenPartId = 0
        Me.SwTextBox1.ZTableName = Nothing
        '
        'SwTextBox2
        '
        Me.SwTextBox2.EnableSpellChecking = False
        Me.SwTextBox2.Location = New System.Drawing.Point(344, 343)
        Me.SwTextBox2.MaxLength = 3
        Me.SwTextBox2.Name = "SwTextBox2"
        Me.SwTextBox2.Size = New System.Drawing.Size(32, 24)
        Me.SwTextBox2.TabIndex = 47
        Me.SwTextBox2.Z_Val_FieldReference = Nothing
        Me.SwTextBox2.Z_Val_MaskEdit = ""
        Me.SwTextBox2.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.SwTextBox2.Z_Val_Required = False
        Me.SwTextBox2.Z_Val_ShowErrorIcon = False
        Me.SwTextBox2.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.SwTextBox2.Z_Val_ValidText = Nothing
        Me.SwTextBox2.ZColumnName = "type_of_bill_2"
        Me.SwTextBox2.ZControlId = 0
        Me.SwTextBox2.ZDataType = ""
        Me.SwTextBox2.ZIsKey = False
        Me.SwTextBox2.ZNotesMiscKey = False
        Me.SwTextBox2.ZScreenPartId = 0
        Me.SwTextBox2.ZTableName = Nothing
        '
        'SwLabel12
        '
        Me.SwLabel12.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel12.Location = New System.Drawing.Point(86, 374)
        Me.SwLabel12.Name = "SwLabel12"
        Me.SwLabel12.Size = New System.Drawing.Size(88, 24)
        Me.SwLabel12.TabIndex = 49
        Me.SwLabel12.Text = "Admission"
        Me.SwLabel12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel12.ZControlId = 0
        '
        'SwTextBox4
        '
        Me.SwTextBox4.EnableSpellChecking = False
        Me.SwTextBox4.Location = New System.Drawing.Point(290, 374)
        Me.SwTextBox4.MaxLength = 5
        Me.SwTextBox4.Name = "SwTextBox4"
        Me.SwTextBox4.Size = New System.Drawing.Size(48, 24)
        Me.SwTextBox4.TabIndex = 48
        Me.SwTextBox4.Z_Val_FieldReference = Nothing
        Me.SwTextBox4.Z_Val_MaskEdit = ""
        Me.SwTextBox4.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.SwTextBox4.Z_Val_Required = False
        Me.SwTextBox4.Z_Val_ShowErrorIcon = False
        Me.SwTextBox4.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.SwTextBox4.Z_Val_ValidText = Nothing
        Me.SwTextBox4.ZColumnName = "admission_type"
        Me.SwTextBox4.ZControlId = 0
        Me.SwTextBox4.ZDataType = ""
        Me.SwTextBox4.ZIsKey = False
        Me.SwTextBox4.ZNotesMiscKey = False
        Me.SwTextBox4.ZScreenPartId = 0
        Me.SwTextBox4.ZTableName = Nothing
        '
        'SwLabel13
        '
        Me.SwLabel13.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel13.Location = New System.Drawing.Point(245, 374)
        Me.SwLabel13.Name = "SwLabel13"
        Me.SwLabel13.Size = New System.Drawing.Size(44, 24)
        Me.SwLabel13.TabIndex = 51
        Me.SwLabel13.Text = "Type:"
        Me.SwLabel13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel13.ZControlId = 0
        '
        'SwLabel14
        '
        Me.SwLabel14.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel14.Location = New System.Drawing.Point(341, 374)
        Me.SwLabel14.Name = "SwLabel14"
        Me.SwLabel14.Size = New System.Drawing.Size(44, 24)
        Me.SwLabel14.TabIndex = 53
        Me.SwLabel14.Text = "SRC:"
        Me.SwLabel14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel14.ZControlId = 0
        '
        'SwTextBox3
        '
        Me.SwTextBox3.EnableSpellChecking = False
        Me.SwTextBox3.Location = New System.Drawing.Point(386, 374)
        Me.SwTextBox3.MaxLength = 5
        Me.SwTextBox3.Name = "SwTextBox3"
        Me.SwTextBox3.Size = New System.Drawing.Size(48, 24)
        Me.SwTextBox3.TabIndex = 52
        Me.SwTextBox3.Z_Val_FieldReference = Nothing
        Me.SwTextBox3.Z_Val_MaskEdit = ""
        Me.SwTextBox3.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.SwTextBox3.Z_Val_Required = False
        Me.SwTextBox3.Z_Val_ShowErrorIcon = False
        Me.SwTextBox3.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.SwTextBox3.Z_Val_ValidText = Nothing
        Me.SwTextBox3.ZColumnName = "admission_source"
        Me.SwTextBox3.ZControlId = 0
        Me.SwTextBox3.ZDataType = ""
        Me.SwTextBox3.ZIsKey = False
        Me.SwTextBox3.ZNotesMiscKey = False
        Me.SwTextBox3.ZScreenPartId = 0
        Me.SwTextBox3.ZTableName = Nothing
        '
        'SwLabel15
        '
        Me.SwLabel15.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel15.Location = New System.Drawing.Point(443, 374)
        Me.SwLabel15.Name = "SwLabel15"
        Me.SwLabel15.Size = New System.Drawing.Size(58, 24)
        Me.SwLabel15.TabIndex = 55
        Me.SwLabel15.Text = "Status:"
        Me.SwLabel15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel15.ZControlId = 0
        '
        'SwTextBox5
        '
        Me.SwTextBox5.EnableSpellChecking = False
        Me.SwTextBox5.Location = New System.Drawing.Point(499, 374)
        Me.SwTextBox5.MaxLength = 5
        Me.SwTextBox5.Name = "SwTextBox5"
        Me.SwTextBox5.Size = New System.Drawing.Size(48, 24)
        Me.SwTextBox5.TabIndex = 54
        Me.SwTextBox5.Z_Val_FieldReference = Nothing
        Me.SwTextBox5.Z_Val_MaskEdit = ""
        Me.SwTextBox5.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.SwTextBox5.Z_Val_Required = False
        Me.SwTextBox5.Z_Val_ShowErrorIcon = False
        Me.SwTextBox5.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.SwTextBox5.Z_Val_ValidText = Nothing
        Me.SwTextBox5.ZColumnName = "admission_status"
        Me.SwTextBox5.ZControlId = 0
        Me.SwTextBox5.ZDataType = ""
        Me.SwTextBox5.ZIsKey = False
        Me.SwTextBox5.ZNotesMiscKey = False
        Me.SwTextBox5.ZScreenPartId = 0
        Me.SwTextBox5.ZTableName = Nothing
        '
        'PatientCaseCondition
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(739, 407)
        Me.Controls.Add(Me.SwLabel15)
        Me.Controls.Add(Me.SwTextBox5)
        Me.Controls.Add(Me.SwLabel14)
        Me.Controls.Add(Me.SwTextBox3)
        Me.Controls.Add(Me.SwLabel13)
        Me.Controls.Add(Me.SwLabel12)
        Me.Controls.Add(Me.SwTextBox4)
        Me.Controls.Add(Me.SwTextBox2)
        Me.Controls.Add(Me.SwLabel11)
        Me.Controls.Add(Me.SwTextBox1)
        Me.Controls.Add(Me.dtpOccurenceDt4)
        Me.Controls.Add(Me.txtOccurenceCode4)
        Me.Controls.Add(Me.dtpOccurenceDt3)
        Me.Controls.Add(Me.txtOccurenceCode3)
        Me.Controls.Add(Me.dtpOccurenceDt2)
        Me.Controls.Add(Me.txtOccurenceCode2)
        Me.Controls.Add(Me.dtpOccurenceDt1)
        Me.Controls.Add(Me.SwLabel5)
        Me.Controls.Add(Me.txtOccurenceCode1)
        Me.Controls.Add(Me.cbOverrideBox14WithOnsetDt)
        Me.Controls.Add(Me.cmbConditionCode)
        Me.Controls.Add(Me.SwLabel3)
        Me.Controls.Add(Me.cmbOtherType)
        Me.Controls.Add(Me.cmbOnsetInitialType)
        Me.Controls.Add(Me.SwLabel10)
        Me.Controls.Add(Me.txtBox19)
        Me.Controls.Add(Me.dtpHospitalToDt)
        Me.Controls.Add(Me.SwLabel8)
        Me.Controls.Add(Me.SwLabel9)
        Me.Controls.Add(Me.dtpHospitalFromDt)
        Me.Controls.Add(Me.dtpWorkToDt)
        Me.Controls.Add(Me.SwLabel6)
        Me.Controls.Add(Me.SwLabel7)
        Me.Controls.Add(Me.dtpWorkFromDt)
        Me.Controls.Add(Me.dtpOtherDt)
        Me.Controls.Add(Me.dtpOnsetInitialDt)
        Me.Controls.Add(Me.SwLabel4)
        Me.Controls.Add(Me.SwLabel2)
        Me.Controls.Add(Me.dtpToDt)
        Me.Controls.Add(Me.txtConditionId)
        Me.Controls.Add(Me.txtCaseId)
        Me.Controls.Add(Me.txtPatientId)
        Me.Controls.Add(Me.SwLabel1)
        Me.Controls.Add(Me.SwLabel55)
        Me.Controls.Add(Me.dtpFromDt)
        Me.Name = "PatientCaseCondition"
        Me.Text = "Patient Condition"
        Me.ZTableName = "patient_condition"
        Me.Controls.SetChildIndex(Me.dtpFromDt, 0)
        Me.Controls.SetChildIndex(Me.SwLabel55, 0)
        Me.Controls.SetChildIndex(Me.SwLabel1, 0)
        Me.Controls.SetChildIndex(Me.txtPatientId, 0)
        Me.Controls.SetChildIndex(Me.txtCaseId, 0)
        Me.Controls.SetChildIndex(Me.txtConditionId, 0)
        Me.Controls.SetChildIndex(Me.dtpToDt, 0)
        Me.Controls.SetChildIndex(Me.SwLabel2, 0)
        Me.Controls.SetChildIndex(Me.SwLabel4, 0)
        Me.Controls.SetChildIndex(Me.dtpOnsetInitialDt, 0)
        Me.Controls.SetChildIndex(Me.dtpOtherDt, 0)
        Me.Controls.SetChildIndex(Me.dtpWorkFromDt, 0)
        Me.Controls.SetChildIndex(Me.SwLabel7, 0)
        Me.Controls.SetChildIndex(Me.SwLabel6, 0)
        Me.Controls.SetChildIndex(Me.dtpWorkToDt, 0)
        Me.Controls.SetChildIndex(Me.dtpHospitalFromDt, 0)
        Me.Controls.SetChildIndex(Me.SwLabel9, 0)
        Me.Controls.SetChildIndex(Me.SwLabel8, 0)
        Me.Controls.SetChildIndex(Me.dtpHospitalToDt, 0)
        Me.Controls.SetChildIndex(Me.txtBox19, 0)
        Me.Controls.SetChildIndex(Me.SwLabel10, 0)
        Me.Controls.SetChildIndex(Me.cmbOnsetInitialType, 0)
        Me.Controls.SetChildIndex(Me.cmbOtherType, 0)
        Me.Controls.SetChildIndex(Me.SwLabel3, 0)
        Me.Controls.SetChildIndex(Me.cmbConditionCode, 0)
        Me.Controls.SetChildIndex(Me.cbOverrideBox14WithOnsetDt, 0)
        Me.Controls.SetChildIndex(Me.txtOccurenceCode1, 0)
        Me.Controls.SetChildIndex(Me.SwLabel5, 0)
        Me.Controls.SetChildIndex(Me.pnlStandard, 0)
        Me.Controls.SetChildIndex(Me.dtpOccurenceDt1, 0)
        Me.Controls.SetChildIndex(Me.txtOccurenceCode2, 0)
        Me.Controls.SetChildIndex(Me.dtpOccurenceDt2, 0)
        Me.Controls.SetChildIndex(Me.txtOccurenceCode3, 0)
        Me.Controls.SetChildIndex(Me.dtpOccurenceDt3, 0)
        Me.Controls.SetChildIndex(Me.txtOccurenceCode4, 0)
        Me.Controls.SetChildIndex(Me.dtpOccurenceDt4, 0)
        Me.Controls.SetChildIndex(Me.SwTextBox1, 0)
        Me.Controls.SetChildIndex(Me.SwLabel11, 0)
        Me.Controls.SetChildIndex(Me.SwTextBox2, 0)
        Me.Controls.SetChildIndex(Me.SwTextBox4, 0)
        Me.Controls.SetChildIndex(Me.SwLabel12, 0)
        Me.Controls.SetChildIndex(Me.SwLabel13, 0)
        Me.Controls.SetChildIndex(Me.SwTextBox3, 0)
        Me.Controls.SetChildIndex(Me.SwLabel14, 0)
        Me.Controls.SetChildIndex(Me.SwTextBox5, 0)
        Me.Controls.SetChildIndex(Me.SwLabel15, 0)
        Me.pnlStandard.ResumeLayout(False)
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SwLabel55 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents dtpFromDt As Melralin.Solutions.swWindowControls.swDateTimePicker
    Friend WithEvents SwLabel1 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents dtpToDt As Melralin.Solutions.swWindowControls.swDateTimePicker
    Friend WithEvents txtPatientId As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtCaseId As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtConditionId As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel2 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents dtpOnsetInitialDt As Melralin.Solutions.swWindowControls.swDateTimePicker
    Friend WithEvents SwLabel4 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents dtpOtherDt As Melralin.Solutions.swWindowControls.swDateTimePicker
    Friend WithEvents dtpWorkToDt As Melralin.Solutions.swWindowControls.swDateTimePicker
    Friend WithEvents SwLabel6 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel7 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents dtpWorkFromDt As Melralin.Solutions.swWindowControls.swDateTimePicker
    Friend WithEvents dtpHospitalToDt As Melralin.Solutions.swWindowControls.swDateTimePicker
    Friend WithEvents SwLabel8 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel9 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents dtpHospitalFromDt As Melralin.Solutions.swWindowControls.swDateTimePicker
    Friend WithEvents txtBox19 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel10 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents cmbOnsetInitialType As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents cmbOtherType As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents SwLabel3 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents cmbConditionCode As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents cbOverrideBox14WithOnsetDt As Melralin.Solutions.swWindowControls.swCheckBox
    Friend WithEvents SwLabel5 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtOccurenceCode1 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents dtpOccurenceDt1 As Melralin.Solutions.swWindowControls.swDateTimePicker
    Friend WithEvents dtpOccurenceDt2 As Melralin.Solutions.swWindowControls.swDateTimePicker
    Friend WithEvents txtOccurenceCode2 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents dtpOccurenceDt4 As Melralin.Solutions.swWindowControls.swDateTimePicker
    Friend WithEvents txtOccurenceCode4 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents dtpOccurenceDt3 As Melralin.Solutions.swWindowControls.swDateTimePicker
    Friend WithEvents txtOccurenceCode3 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel11 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwTextBox1 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwTextBox2 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel12 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwTextBox4 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel13 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel14 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwTextBox3 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel15 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwTextBox5 As Melralin.Solutions.swWindowControls.swTextBox
End Class
