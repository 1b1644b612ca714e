Imports Melralin.Solutions.swWindowControls
Imports Leszynski.Ink
Imports Microsoft.Ink
Imports Melralin.Solutions.SchedulerGlobals
Imports Melralin.Solutions.SchedulerShared
Partial Public Class PatientCasesEdit
	Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PatientCasesEdit))
        Dim DrawingAttributes1 As Microsoft.Ink.DrawingAttributes = New Microsoft.Ink.DrawingAttributes
        Dim DrawingAttributes2 As Microsoft.Ink.DrawingAttributes = New Microsoft.Ink.DrawingAttributes
        '
        'SwCheckBox3
        '
        Me.SwCheckBox3.UseVisualStyleBackColor = False
        Me.SwCheckBox3.ZCheckedColor = CType(0, Long)
        Me.SwCheckBox3.ZColumnName = "popup_contra_indications"
        Me.SwCheckBox3.ZControlId = 0
        Me.SwCheckBox3.ZDatabaseValue = Nothing
        Me.SwCheckBox3.ZIsKey = False
        Me.SwCheckBox3.ZSaveValue = "Y"
        Me.SwCheckBox3.ZTableName = Nothing
        '
        'SwTextBox3
        '
        Me.SwTextBox3.BackColor = System.Drawing.Color.PapayaWhip
        Me.SwTextBox3.EnableSpellChecking = False
        Me.SwTextBox3.Location = New System.Drawing.Point(128, 240)
        Me.SwTextBox3.Multiline = True
        Me.SwTextBox3.Name = "SwTextBox3"
        Me.SwTextBox3.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.SwTextBox3.Size = New System.Drawing.Size(424, 104)
        Me.SwTextBox3.TabIndex = 10
        Me.SwTextBox3.Z_Val_FieldReference = Nothing
        Me.SwTextBox3.Z_Val_MaskEdit = ""
        Me.SwTextBox3.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.NotSet
        Me.SwTextBox3.Z_Val_Required = False
        Me.SwTextBox3.Z_Val_ShowErrorIcon = False
        Me.SwTextBox3.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.NotSet
        Me.SwTextBox3.Z_Val_ValidText = Nothing
        Me.SwTextBox3.ZColumnName = "contraindications"
        Me.SwTextBox3.ZControlId = 0
        Me.SwTextBox3.ZDataType = Nothing
        Me.SwTextBox3.ZIsKey = False
        Me.SwTextBox3.ZNotesMiscKey = False
        Me.SwTextBox3.ZScreenPartId = 22
        Me.SwTextBox3.ZTableName = Nothing
        '
        'SwLabel11
        '
        Me.SwLabel11.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel11.Location = New System.Drawing.Point(8, 240)
        Me.SwLabel11.Name = "SwLabel11"
        Me.SwLabel11.Size = New System.Drawing.Size(100, 32)
        Me.SwLabel11.TabIndex = 9
        Me.SwLabel11.Text = "Contra Indications:"
        Me.SwLabel11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel11.ZControlId = 0
        '
        'cmbWorkActivity
        '
        Me.cmbWorkActivity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbWorkActivity.Location = New System.Drawing.Point(128, 80)
        Me.cmbWorkActivity.Name = "cmbWorkActivity"
        Me.cmbWorkActivity.Size = New System.Drawing.Size(192, 26)
        Me.cmbWorkActivity.TabIndex = 6
        Me.cmbWorkActivity.ZColumnName = "work_activity"
        Me.cmbWorkActivity.ZComboBoxId = -14
        Me.cmbWorkActivity.ZControlId = 0
        Me.cmbWorkActivity.ZDataType = Nothing
        Me.cmbWorkActivity.ZIsKey = False
        Me.cmbWorkActivity.ZTableName = Nothing
        '
        'SwLabel21
        '
        Me.SwLabel21.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel21.Location = New System.Drawing.Point(8, 80)
        Me.SwLabel21.Name = "SwLabel21"
        Me.SwLabel21.Size = New System.Drawing.Size(100, 23)
        Me.SwLabel21.TabIndex = 5
        Me.SwLabel21.Text = "Work Activity:"
        Me.SwLabel21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel21.ZControlId = 0
        '
        'txtJobDuties
        '
        Me.txtJobDuties.BackColor = System.Drawing.Color.PapayaWhip
        Me.txtJobDuties.EnableSpellChecking = False
        Me.txtJobDuties.Location = New System.Drawing.Point(128, 120)
        Me.txtJobDuties.Multiline = True
        Me.txtJobDuties.Name = "txtJobDuties"
        Me.txtJobDuties.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtJobDuties.Size = New System.Drawing.Size(424, 104)
        Me.txtJobDuties.TabIndex = 8
        Me.txtJobDuties.Z_Val_FieldReference = Nothing
        Me.txtJobDuties.Z_Val_MaskEdit = ""
        Me.txtJobDuties.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.NotSet
        Me.txtJobDuties.Z_Val_Required = False
        Me.txtJobDuties.Z_Val_ShowErrorIcon = False
        Me.txtJobDuties.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.NotSet
        Me.txtJobDuties.Z_Val_ValidText = Nothing
        Me.txtJobDuties.ZColumnName = "job_duties"
        Me.txtJobDuties.ZControlId = 0
        Me.txtJobDuties.ZDataType = Nothing
        Me.txtJobDuties.ZIsKey = False
        Me.txtJobDuties.ZNotesMiscKey = False
        Me.txtJobDuties.ZScreenPartId = 6
        Me.txtJobDuties.ZTableName = Nothing
        '
        'SwTextBox9
        '
        Me.SwTextBox9.EnableSpellChecking = False
        Me.SwTextBox9.Location = New System.Drawing.Point(128, 48)
        Me.SwTextBox9.Name = "SwTextBox9"
        Me.SwTextBox9.Size = New System.Drawing.Size(424, 24)
        Me.SwTextBox9.TabIndex = 4
        Me.SwTextBox9.Z_Val_FieldReference = Nothing
        Me.SwTextBox9.Z_Val_MaskEdit = ""
        Me.SwTextBox9.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.NotSet
        Me.SwTextBox9.Z_Val_Required = False
        Me.SwTextBox9.Z_Val_ShowErrorIcon = False
        Me.SwTextBox9.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.NotSet
        Me.SwTextBox9.Z_Val_ValidText = Nothing
        Me.SwTextBox9.ZColumnName = "occupation"
        Me.SwTextBox9.ZControlId = 0
        Me.SwTextBox9.ZDataType = Nothing
        Me.SwTextBox9.ZIsKey = False
        Me.SwTextBox9.ZNotesMiscKey = False
        Me.SwTextBox9.ZScreenPartId = 0
        Me.SwTextBox9.ZTableName = Nothing
        '
        'SwTextBox10
        '
        Me.SwTextBox10.EnableSpellChecking = False
        Me.SwTextBox10.Location = New System.Drawing.Point(128, 8)
        Me.SwTextBox10.Name = "SwTextBox10"
        Me.SwTextBox10.Size = New System.Drawing.Size(424, 24)
        Me.SwTextBox10.TabIndex = 2
        Me.SwTextBox10.Z_Val_FieldReference = Nothing
        Me.SwTextBox10.Z_Val_MaskEdit = ""
        Me.SwTextBox10.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.NotSet
        Me.SwTextBox10.Z_Val_Required = False
        Me.SwTextBox10.Z_Val_ShowErrorIcon = False
        Me.SwTextBox10.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.NotSet
        Me.SwTextBox10.Z_Val_ValidText = Nothing
        Me.SwTextBox10.ZColumnName = "employer_name"
        Me.SwTextBox10.ZControlId = 0
        Me.SwTextBox10.ZDataType = Nothing
        Me.SwTextBox10.ZIsKey = False
        Me.SwTextBox10.ZNotesMiscKey = False
        Me.SwTextBox10.ZScreenPartId = 0
        Me.SwTextBox10.ZTableName = Nothing
        '
        'SwLabel22
        '
        Me.SwLabel22.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel22.Location = New System.Drawing.Point(8, 120)
        Me.SwLabel22.Name = "SwLabel22"
        Me.SwLabel22.Size = New System.Drawing.Size(100, 23)
        Me.SwLabel22.TabIndex = 7
        Me.SwLabel22.Text = "Job Duties:"
        Me.SwLabel22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel22.ZControlId = 0
        '
        'SwLabel23
        '
        Me.SwLabel23.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel23.Location = New System.Drawing.Point(8, 48)
        Me.SwLabel23.Name = "SwLabel23"
        Me.SwLabel23.Size = New System.Drawing.Size(100, 23)
        Me.SwLabel23.TabIndex = 3
        Me.SwLabel23.Text = "Occupation:"
        Me.SwLabel23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel23.ZControlId = 0
        '
        'SwLabel24
        '
        Me.SwLabel24.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel24.Location = New System.Drawing.Point(8, 8)
        Me.SwLabel24.Name = "SwLabel24"
        Me.SwLabel24.Size = New System.Drawing.Size(100, 23)
        Me.SwLabel24.TabIndex = 1
        Me.SwLabel24.Text = "Employer:"
        Me.SwLabel24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel24.ZControlId = 0
        '
        'txtEclipseCaseNo
        '
        Me.txtEclipseCaseNo.EnableSpellChecking = False
        Me.txtEclipseCaseNo.Location = New System.Drawing.Point(128, 472)
        Me.txtEclipseCaseNo.MaxLength = 6
        Me.txtEclipseCaseNo.Name = "txtEclipseCaseNo"
        Me.txtEclipseCaseNo.Size = New System.Drawing.Size(88, 24)
        Me.txtEclipseCaseNo.TabIndex = 16
        Me.txtEclipseCaseNo.Z_Val_FieldReference = Nothing
        Me.txtEclipseCaseNo.Z_Val_MaskEdit = ""
        Me.txtEclipseCaseNo.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.NotSet
        Me.txtEclipseCaseNo.Z_Val_Required = False
        Me.txtEclipseCaseNo.Z_Val_ShowErrorIcon = False
        Me.txtEclipseCaseNo.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.Number
        Me.txtEclipseCaseNo.Z_Val_ValidText = "12345678980"
        Me.txtEclipseCaseNo.ZColumnName = "eclipse_case_no"
        Me.txtEclipseCaseNo.ZControlId = 0
        Me.txtEclipseCaseNo.ZDataType = "Number"
        Me.txtEclipseCaseNo.ZIsKey = False
        Me.txtEclipseCaseNo.ZNotesMiscKey = False
        Me.txtEclipseCaseNo.ZScreenPartId = 0
        Me.txtEclipseCaseNo.ZTableName = Nothing
        '
        'lblEclipseCaseNo
        '
        Me.lblEclipseCaseNo.BackColor = System.Drawing.Color.Transparent
        Me.lblEclipseCaseNo.Location = New System.Drawing.Point(8, 472)
        Me.lblEclipseCaseNo.Name = "lblEclipseCaseNo"
        Me.lblEclipseCaseNo.Size = New System.Drawing.Size(120, 23)
        Me.lblEclipseCaseNo.TabIndex = 12
        Me.lblEclipseCaseNo.Text = "External Case #:"
        Me.lblEclipseCaseNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblEclipseCaseNo.ZControlId = 0
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.White
        Me.TabPage6.Controls.Add(Me.InkToolBar1)
        Me.TabPage6.Controls.Add(Me.ipCaseSummary)
        Me.TabPage6.Location = New System.Drawing.Point(4, 27)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(700, 553)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Summary"
        '
        'InkToolBar1
        '
        Me.InkToolBar1.ButtonSize = New System.Drawing.Size(31, 30)
        DrawingAttributes1.AntiAliased = True
        DrawingAttributes1.Color = System.Drawing.Color.Yellow
        DrawingAttributes1.FitToCurve = False
        DrawingAttributes1.Height = 600.0!
        DrawingAttributes1.IgnorePressure = False
        DrawingAttributes1.PenTip = Microsoft.Ink.PenTip.Rectangle
        DrawingAttributes1.RasterOperation = Microsoft.Ink.RasterOperation.MaskPen
        DrawingAttributes1.Transparency = CType(178, Byte)
        DrawingAttributes1.Width = 100.0!
        Me.InkToolBar1.DefaultHighlighterSettings = DrawingAttributes1
        DrawingAttributes2.AntiAliased = True
        DrawingAttributes2.Color = System.Drawing.Color.Blue
        DrawingAttributes2.FitToCurve = True
        DrawingAttributes2.Height = 60.0!
        DrawingAttributes2.IgnorePressure = False
        DrawingAttributes2.PenTip = Microsoft.Ink.PenTip.Ball
        DrawingAttributes2.RasterOperation = Microsoft.Ink.RasterOperation.CopyPen
        DrawingAttributes2.Transparency = CType(0, Byte)
        DrawingAttributes2.Width = 60.0!
        Me.InkToolBar1.DefaultPenSettings = DrawingAttributes2
        Me.InkToolBar1.Dock = System.Windows.Forms.DockStyle.None
        Me.InkToolBar1.InkPictureBinding = Me.ipCaseSummary
        Me.InkToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.InkToolBar1.Name = "InkToolBar1"
        Me.InkToolBar1.Size = New System.Drawing.Size(176, 34)
        Me.InkToolBar1.TabIndex = 10
        '
        'ipCaseSummary
        '
        Me.ipCaseSummary.BackColor = System.Drawing.Color.White
        Me.ipCaseSummary.Image = CType(resources.GetObject("ipCaseSummary.Image"), System.Drawing.Image)
        Me.ipCaseSummary.InkEnabled = False
        Me.ipCaseSummary.Location = New System.Drawing.Point(0, 0)
        Me.ipCaseSummary.MarginX = -2147483648
        Me.ipCaseSummary.MarginY = -2147483648
        Me.ipCaseSummary.Name = "ipCaseSummary"
        Me.ipCaseSummary.Size = New System.Drawing.Size(632, 553)
        Me.ipCaseSummary.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.ipCaseSummary.TabIndex = 0
        Me.ipCaseSummary.ZColumnName = "summary_image"
        Me.ipCaseSummary.ZControlId = 0
        Me.ipCaseSummary.ZTableName = Nothing
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.SwLabel10)
        Me.TabPage3.Controls.Add(Me.txtDiagnosis)
        Me.TabPage3.Controls.Add(Me.SwLabel7)
        Me.TabPage3.Location = New System.Drawing.Point(4, 27)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(700, 553)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Final Notes"
        '
        'SwLabel10
        '
        Me.SwLabel10.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel10.Location = New System.Drawing.Point(104, 8)
        Me.SwLabel10.Name = "SwLabel10"
        Me.SwLabel10.Size = New System.Drawing.Size(416, 40)
        Me.SwLabel10.TabIndex = 12
        Me.SwLabel10.Text = "Enter your final notes/analysis as they should appear on the Final Examination Re" & _
            "port."
        Me.SwLabel10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel10.ZControlId = 0
        '
        'txtDiagnosis
        '
        Me.txtDiagnosis.BackColor = System.Drawing.Color.PapayaWhip
        Me.txtDiagnosis.EnableSpellChecking = False
        Me.txtDiagnosis.Location = New System.Drawing.Point(104, 56)
        Me.txtDiagnosis.MaxLength = 5000
        Me.txtDiagnosis.Multiline = True
        Me.txtDiagnosis.Name = "txtDiagnosis"
        Me.txtDiagnosis.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDiagnosis.Size = New System.Drawing.Size(504, 432)
        Me.txtDiagnosis.TabIndex = 11
        Me.txtDiagnosis.Z_Val_FieldReference = Nothing
        Me.txtDiagnosis.Z_Val_MaskEdit = ""
        Me.txtDiagnosis.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.NotSet
        Me.txtDiagnosis.Z_Val_Required = False
        Me.txtDiagnosis.Z_Val_ShowErrorIcon = False
        Me.txtDiagnosis.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.NotSet
        Me.txtDiagnosis.Z_Val_ValidText = Nothing
        Me.txtDiagnosis.ZColumnName = "final_exam_notes"
        Me.txtDiagnosis.ZControlId = 0
        Me.txtDiagnosis.ZDataType = Nothing
        Me.txtDiagnosis.ZIsKey = False
        Me.txtDiagnosis.ZNotesMiscKey = False
        Me.txtDiagnosis.ZScreenPartId = 23
        Me.txtDiagnosis.ZTableName = Nothing
        '
        'SwLabel7
        '
        Me.SwLabel7.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel7.Location = New System.Drawing.Point(8, 56)
        Me.SwLabel7.Name = "SwLabel7"
        Me.SwLabel7.Size = New System.Drawing.Size(88, 24)
        Me.SwLabel7.TabIndex = 10
        Me.SwLabel7.Text = "Final Notes:"
        Me.SwLabel7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel7.ZControlId = 0
        '
        'tpKiosk
        '
        Me.tpKiosk.Controls.Add(Me.SwCheckBox11)
        Me.tpKiosk.Controls.Add(Me.SwLabel110)
        Me.tpKiosk.Controls.Add(Me.SwLabel109)
        Me.tpKiosk.Controls.Add(Me.SwLabel108)
        Me.tpKiosk.Controls.Add(Me.SwLabel107)
        Me.tpKiosk.Controls.Add(Me.SwLabel106)
        Me.tpKiosk.Controls.Add(Me.SwLabel105)
        Me.tpKiosk.Controls.Add(Me.txtOutcomeDays3)
        Me.tpKiosk.Controls.Add(Me.txtOutcomeDays2)
        Me.tpKiosk.Controls.Add(Me.txtOutcomeDays1)
        Me.tpKiosk.Controls.Add(Me.dtpOutcome3After)
        Me.tpKiosk.Controls.Add(Me.dtpOutcome2After)
        Me.tpKiosk.Controls.Add(Me.dtpOutcome1After)
        Me.tpKiosk.Controls.Add(Me.cmbFormGroup)
        Me.tpKiosk.Controls.Add(Me.SwLabel43)
        Me.tpKiosk.Controls.Add(Me.SwCheckBox6)
        Me.tpKiosk.Controls.Add(Me.SwCheckBox5)
        Me.tpKiosk.Controls.Add(Me.SwCheckBox4)
        Me.tpKiosk.Controls.Add(Me.SwCheckBox2)
        Me.tpKiosk.Controls.Add(Me.cbKioskCase)
        Me.tpKiosk.Controls.Add(Me.SwLabel34)
        Me.tpKiosk.Controls.Add(Me.SwTextBox13)
        Me.tpKiosk.Controls.Add(Me.SwLabel35)
        Me.tpKiosk.Controls.Add(Me.SwLabel32)
        Me.tpKiosk.Controls.Add(Me.SwTextBox12)
        Me.tpKiosk.Controls.Add(Me.SwLabel33)
        Me.tpKiosk.Controls.Add(Me.SwLabel30)
        Me.tpKiosk.Controls.Add(Me.SwTextBox5)
        Me.tpKiosk.Controls.Add(Me.SwLabel31)
        Me.tpKiosk.Controls.Add(Me.SwLabel27)
        Me.tpKiosk.Controls.Add(Me.cmbOutcome3)
        Me.tpKiosk.Controls.Add(Me.SwLabel28)
        Me.tpKiosk.Controls.Add(Me.cmbOutcome2)
        Me.tpKiosk.Controls.Add(Me.SwLabel29)
        Me.tpKiosk.Controls.Add(Me.cmbOutcome1)
        Me.tpKiosk.Location = New System.Drawing.Point(4, 27)
        Me.tpKiosk.Name = "tpKiosk"
        Me.tpKiosk.Size = New System.Drawing.Size(700, 553)
        Me.tpKiosk.TabIndex = 7
        Me.tpKiosk.Text = "Kiosk"
        '
        'SwCheckBox11
        '
        Me.SwCheckBox11.BackColor = System.Drawing.Color.Transparent
        Me.SwCheckBox11.Location = New System.Drawing.Point(16, 70)
        Me.SwCheckBox11.Name = "SwCheckBox11"
        Me.SwCheckBox11.Size = New System.Drawing.Size(352, 24)
        Me.SwCheckBox11.TabIndex = 2
        Me.SwCheckBox11.Text = "Do not treat as sign in only"
        Me.SwCheckBox11.UseVisualStyleBackColor = False
        Me.SwCheckBox11.ZCheckedColor = CType(0, Long)
        Me.SwCheckBox11.ZColumnName = "dont_sign_in_only"
        Me.SwCheckBox11.ZControlId = 0
        Me.SwCheckBox11.ZDatabaseValue = Nothing
        Me.SwCheckBox11.ZIsKey = False
        Me.SwCheckBox11.ZSaveValue = "Y"
        Me.SwCheckBox11.ZTableName = Nothing
        '
        'SwLabel110
        '
        Me.SwLabel110.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel110.Location = New System.Drawing.Point(255, 384)
        Me.SwLabel110.Name = "SwLabel110"
        Me.SwLabel110.Size = New System.Drawing.Size(104, 23)
        Me.SwLabel110.TabIndex = 34
        Me.SwLabel110.Text = "day(s)"
        Me.SwLabel110.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel110.ZControlId = 0
        '
        'SwLabel109
        '
        Me.SwLabel109.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel109.Location = New System.Drawing.Point(255, 292)
        Me.SwLabel109.Name = "SwLabel109"
        Me.SwLabel109.Size = New System.Drawing.Size(104, 23)
        Me.SwLabel109.TabIndex = 24
        Me.SwLabel109.Text = "day(s)"
        Me.SwLabel109.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel109.ZControlId = 0
        '
        'SwLabel108
        '
        Me.SwLabel108.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel108.Location = New System.Drawing.Point(252, 200)
        Me.SwLabel108.Name = "SwLabel108"
        Me.SwLabel108.Size = New System.Drawing.Size(104, 23)
        Me.SwLabel108.TabIndex = 13
        Me.SwLabel108.Text = "day(s)"
        Me.SwLabel108.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel108.ZControlId = 0
        '
        'SwLabel107
        '
        Me.SwLabel107.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel107.Location = New System.Drawing.Point(99, 384)
        Me.SwLabel107.Name = "SwLabel107"
        Me.SwLabel107.Size = New System.Drawing.Size(104, 23)
        Me.SwLabel107.TabIndex = 32
        Me.SwLabel107.Text = "Then Every :"
        Me.SwLabel107.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel107.ZControlId = 0
        '
        'SwLabel106
        '
        Me.SwLabel106.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel106.Location = New System.Drawing.Point(102, 292)
        Me.SwLabel106.Name = "SwLabel106"
        Me.SwLabel106.Size = New System.Drawing.Size(104, 23)
        Me.SwLabel106.TabIndex = 22
        Me.SwLabel106.Text = "Then Every :"
        Me.SwLabel106.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel106.ZControlId = 0
        '
        'SwLabel105
        '
        Me.SwLabel105.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel105.Location = New System.Drawing.Point(99, 199)
        Me.SwLabel105.Name = "SwLabel105"
        Me.SwLabel105.Size = New System.Drawing.Size(104, 23)
        Me.SwLabel105.TabIndex = 11
        Me.SwLabel105.Text = "Then Every :"
        Me.SwLabel105.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel105.ZControlId = 0
        '
        'txtOutcomeDays3
        '
        Me.txtOutcomeDays3.EnableSpellChecking = False
        Me.txtOutcomeDays3.Location = New System.Drawing.Point(206, 383)
        Me.txtOutcomeDays3.MaxLength = 100
        Me.txtOutcomeDays3.Name = "txtOutcomeDays3"
        Me.txtOutcomeDays3.Size = New System.Drawing.Size(40, 24)
        Me.txtOutcomeDays3.TabIndex = 33
        Me.txtOutcomeDays3.Z_Val_FieldReference = Nothing
        Me.txtOutcomeDays3.Z_Val_MaskEdit = ""
        Me.txtOutcomeDays3.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.NotSet
        Me.txtOutcomeDays3.Z_Val_Required = False
        Me.txtOutcomeDays3.Z_Val_ShowErrorIcon = False
        Me.txtOutcomeDays3.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.PositiveWholeNumber
        Me.txtOutcomeDays3.Z_Val_ValidText = Nothing
        Me.txtOutcomeDays3.ZColumnName = "outcome_3_every_days"
        Me.txtOutcomeDays3.ZControlId = 0
        Me.txtOutcomeDays3.ZDataType = Nothing
        Me.txtOutcomeDays3.ZIsKey = False
        Me.txtOutcomeDays3.ZNotesMiscKey = False
        Me.txtOutcomeDays3.ZScreenPartId = 0
        Me.txtOutcomeDays3.ZTableName = Nothing
        '
        'txtOutcomeDays2
        '
        Me.txtOutcomeDays2.EnableSpellChecking = False
        Me.txtOutcomeDays2.Location = New System.Drawing.Point(206, 291)
        Me.txtOutcomeDays2.MaxLength = 100
        Me.txtOutcomeDays2.Name = "txtOutcomeDays2"
        Me.txtOutcomeDays2.Size = New System.Drawing.Size(40, 24)
        Me.txtOutcomeDays2.TabIndex = 23
        Me.txtOutcomeDays2.Z_Val_FieldReference = Nothing
        Me.txtOutcomeDays2.Z_Val_MaskEdit = ""
        Me.txtOutcomeDays2.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.NotSet
        Me.txtOutcomeDays2.Z_Val_Required = False
        Me.txtOutcomeDays2.Z_Val_ShowErrorIcon = False
        Me.txtOutcomeDays2.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.PositiveWholeNumber
        Me.txtOutcomeDays2.Z_Val_ValidText = Nothing
        Me.txtOutcomeDays2.ZColumnName = "outcome_2_every_days"
        Me.txtOutcomeDays2.ZControlId = 0
        Me.txtOutcomeDays2.ZDataType = Nothing
        Me.txtOutcomeDays2.ZIsKey = False
        Me.txtOutcomeDays2.ZNotesMiscKey = False
        Me.txtOutcomeDays2.ZScreenPartId = 0
        Me.txtOutcomeDays2.ZTableName = Nothing
        '
        'txtOutcomeDays1
        '
        Me.txtOutcomeDays1.EnableSpellChecking = False
        Me.txtOutcomeDays1.Location = New System.Drawing.Point(203, 199)
        Me.txtOutcomeDays1.MaxLength = 100
        Me.txtOutcomeDays1.Name = "txtOutcomeDays1"
        Me.txtOutcomeDays1.Size = New System.Drawing.Size(40, 24)
        Me.txtOutcomeDays1.TabIndex = 12
        Me.txtOutcomeDays1.Tag = "0000000000000"
        Me.txtOutcomeDays1.Z_Val_FieldReference = Nothing
        Me.txtOutcomeDays1.Z_Val_MaskEdit = ""
        Me.txtOutcomeDays1.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.NotSet
        Me.txtOutcomeDays1.Z_Val_Required = False
        Me.txtOutcomeDays1.Z_Val_ShowErrorIcon = False
        Me.txtOutcomeDays1.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.PositiveWholeNumber
        Me.txtOutcomeDays1.Z_Val_ValidText = Nothing
        Me.txtOutcomeDays1.ZColumnName = "outcome_1_every_days"
        Me.txtOutcomeDays1.ZControlId = 0
        Me.txtOutcomeDays1.ZDataType = Nothing
        Me.txtOutcomeDays1.ZIsKey = False
        Me.txtOutcomeDays1.ZNotesMiscKey = False
        Me.txtOutcomeDays1.ZScreenPartId = 0
        Me.txtOutcomeDays1.ZTableName = Nothing
        '
        'dtpOutcome3After
        '
        Me.dtpOutcome3After.Checked = False
        Me.dtpOutcome3After.Location = New System.Drawing.Point(351, 353)
        Me.dtpOutcome3After.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpOutcome3After.Name = "dtpOutcome3After"
        Me.dtpOutcome3After.ShowCheckBox = True
        Me.dtpOutcome3After.Size = New System.Drawing.Size(282, 24)
        Me.dtpOutcome3After.TabIndex = 31
        Me.dtpOutcome3After.ZColumnName = "outcome_3_after"
        Me.dtpOutcome3After.ZControlId = 0
        Me.dtpOutcome3After.ZIsKey = False
        Me.dtpOutcome3After.ZTableName = Nothing
        '
        'dtpOutcome2After
        '
        Me.dtpOutcome2After.Checked = False
        Me.dtpOutcome2After.Location = New System.Drawing.Point(351, 261)
        Me.dtpOutcome2After.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpOutcome2After.Name = "dtpOutcome2After"
        Me.dtpOutcome2After.ShowCheckBox = True
        Me.dtpOutcome2After.Size = New System.Drawing.Size(278, 24)
        Me.dtpOutcome2After.TabIndex = 21
        Me.dtpOutcome2After.ZColumnName = "outcome_2_after"
        Me.dtpOutcome2After.ZControlId = 0
        Me.dtpOutcome2After.ZIsKey = False
        Me.dtpOutcome2After.ZTableName = Nothing
        '
        'dtpOutcome1After
        '
        Me.dtpOutcome1After.Checked = False
        Me.dtpOutcome1After.Location = New System.Drawing.Point(348, 169)
        Me.dtpOutcome1After.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpOutcome1After.Name = "dtpOutcome1After"
        Me.dtpOutcome1After.ShowCheckBox = True
        Me.dtpOutcome1After.Size = New System.Drawing.Size(277, 24)
        Me.dtpOutcome1After.TabIndex = 10
        Me.dtpOutcome1After.ZColumnName = "outcome_1_after"
        Me.dtpOutcome1After.ZControlId = 0
        Me.dtpOutcome1After.ZIsKey = False
        Me.dtpOutcome1After.ZTableName = Nothing
        '
        'cmbFormGroup
        '
        Me.cmbFormGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFormGroup.Location = New System.Drawing.Point(159, 105)
        Me.cmbFormGroup.Name = "cmbFormGroup"
        Me.cmbFormGroup.Size = New System.Drawing.Size(228, 26)
        Me.cmbFormGroup.TabIndex = 4
        Me.cmbFormGroup.ZColumnName = "form_group_id"
        Me.cmbFormGroup.ZComboBoxId = 47
        Me.cmbFormGroup.ZControlId = 0
        Me.cmbFormGroup.ZDataType = "Number"
        Me.cmbFormGroup.ZIsKey = False
        Me.cmbFormGroup.ZTableName = Nothing
        '
        'SwLabel43
        '
        Me.SwLabel43.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel43.Location = New System.Drawing.Point(3, 107)
        Me.SwLabel43.Name = "SwLabel43"
        Me.SwLabel43.Size = New System.Drawing.Size(157, 21)
        Me.SwLabel43.TabIndex = 3
        Me.SwLabel43.Text = "Form Signing Group:"
        Me.SwLabel43.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel43.ZControlId = 0
        '
        'SwCheckBox6
        '
        Me.SwCheckBox6.BackColor = System.Drawing.Color.Transparent
        Me.SwCheckBox6.Location = New System.Drawing.Point(406, 321)
        Me.SwCheckBox6.Name = "SwCheckBox6"
        Me.SwCheckBox6.Size = New System.Drawing.Size(200, 24)
        Me.SwCheckBox6.TabIndex = 27
        Me.SwCheckBox6.Text = "Force on next Kiosk visit"
        Me.SwCheckBox6.UseVisualStyleBackColor = False
        Me.SwCheckBox6.ZCheckedColor = CType(0, Long)
        Me.SwCheckBox6.ZColumnName = "force_outcome_3"
        Me.SwCheckBox6.ZControlId = 0
        Me.SwCheckBox6.ZDatabaseValue = Nothing
        Me.SwCheckBox6.ZIsKey = False
        Me.SwCheckBox6.ZSaveValue = "Y"
        Me.SwCheckBox6.ZTableName = Nothing
        '
        'SwCheckBox5
        '
        Me.SwCheckBox5.BackColor = System.Drawing.Color.Transparent
        Me.SwCheckBox5.Location = New System.Drawing.Point(406, 229)
        Me.SwCheckBox5.Name = "SwCheckBox5"
        Me.SwCheckBox5.Size = New System.Drawing.Size(200, 24)
        Me.SwCheckBox5.TabIndex = 16
        Me.SwCheckBox5.Text = "Force on next Kiosk visit"
        Me.SwCheckBox5.UseVisualStyleBackColor = False
        Me.SwCheckBox5.ZCheckedColor = CType(0, Long)
        Me.SwCheckBox5.ZColumnName = "force_outcome_2"
        Me.SwCheckBox5.ZControlId = 0
        Me.SwCheckBox5.ZDatabaseValue = Nothing
        Me.SwCheckBox5.ZIsKey = False
        Me.SwCheckBox5.ZSaveValue = "Y"
        Me.SwCheckBox5.ZTableName = Nothing
        '
        'SwCheckBox4
        '
        Me.SwCheckBox4.BackColor = System.Drawing.Color.Transparent
        Me.SwCheckBox4.Location = New System.Drawing.Point(403, 137)
        Me.SwCheckBox4.Name = "SwCheckBox4"
        Me.SwCheckBox4.Size = New System.Drawing.Size(200, 24)
        Me.SwCheckBox4.TabIndex = 7
        Me.SwCheckBox4.Text = "Force on next Kiosk visit"
        Me.SwCheckBox4.UseVisualStyleBackColor = False
        Me.SwCheckBox4.ZCheckedColor = CType(0, Long)
        Me.SwCheckBox4.ZColumnName = "force_outcome_1"
        Me.SwCheckBox4.ZControlId = 0
        Me.SwCheckBox4.ZDatabaseValue = Nothing
        Me.SwCheckBox4.ZIsKey = False
        Me.SwCheckBox4.ZSaveValue = "Y"
        Me.SwCheckBox4.ZTableName = Nothing
        '
        'SwCheckBox2
        '
        Me.SwCheckBox2.BackColor = System.Drawing.Color.Transparent
        Me.SwCheckBox2.Location = New System.Drawing.Point(16, 40)
        Me.SwCheckBox2.Name = "SwCheckBox2"
        Me.SwCheckBox2.Size = New System.Drawing.Size(352, 24)
        Me.SwCheckBox2.TabIndex = 1
        Me.SwCheckBox2.Text = "Sign in only, no need to do subjective questions"
        Me.SwCheckBox2.UseVisualStyleBackColor = False
        Me.SwCheckBox2.ZCheckedColor = CType(0, Long)
        Me.SwCheckBox2.ZColumnName = "sign_in_only"
        Me.SwCheckBox2.ZControlId = 0
        Me.SwCheckBox2.ZDatabaseValue = Nothing
        Me.SwCheckBox2.ZIsKey = False
        Me.SwCheckBox2.ZSaveValue = "Y"
        Me.SwCheckBox2.ZTableName = Nothing
        '
        'cbKioskCase
        '
        Me.cbKioskCase.BackColor = System.Drawing.Color.Transparent
        Me.cbKioskCase.Location = New System.Drawing.Point(16, 8)
        Me.cbKioskCase.Name = "cbKioskCase"
        Me.cbKioskCase.Size = New System.Drawing.Size(256, 24)
        Me.cbKioskCase.TabIndex = 0
        Me.cbKioskCase.Text = "Use this Case for Kiosk Check-In"
        Me.cbKioskCase.UseVisualStyleBackColor = False
        Me.cbKioskCase.ZCheckedColor = CType(0, Long)
        Me.cbKioskCase.ZColumnName = "kiosk_case"
        Me.cbKioskCase.ZControlId = 0
        Me.cbKioskCase.ZDatabaseValue = Nothing
        Me.cbKioskCase.ZIsKey = False
        Me.cbKioskCase.ZSaveValue = "Y"
        Me.cbKioskCase.ZTableName = Nothing
        '
        'SwLabel34
        '
        Me.SwLabel34.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel34.Location = New System.Drawing.Point(255, 353)
        Me.SwLabel34.Name = "SwLabel34"
        Me.SwLabel34.Size = New System.Drawing.Size(97, 23)
        Me.SwLabel34.TabIndex = 30
        Me.SwLabel34.Text = "visits or after"
        Me.SwLabel34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel34.ZControlId = 0
        '
        'SwTextBox13
        '
        Me.SwTextBox13.EnableSpellChecking = False
        Me.SwTextBox13.Location = New System.Drawing.Point(206, 353)
        Me.SwTextBox13.MaxLength = 100
        Me.SwTextBox13.Name = "SwTextBox13"
        Me.SwTextBox13.Size = New System.Drawing.Size(40, 24)
        Me.SwTextBox13.TabIndex = 29
        Me.SwTextBox13.Z_Val_FieldReference = Nothing
        Me.SwTextBox13.Z_Val_MaskEdit = ""
        Me.SwTextBox13.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.NotSet
        Me.SwTextBox13.Z_Val_Required = False
        Me.SwTextBox13.Z_Val_ShowErrorIcon = False
        Me.SwTextBox13.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.NotSet
        Me.SwTextBox13.Z_Val_ValidText = Nothing
        Me.SwTextBox13.ZColumnName = "outcome_3_every"
        Me.SwTextBox13.ZControlId = 0
        Me.SwTextBox13.ZDataType = Nothing
        Me.SwTextBox13.ZIsKey = False
        Me.SwTextBox13.ZNotesMiscKey = False
        Me.SwTextBox13.ZScreenPartId = 0
        Me.SwTextBox13.ZTableName = Nothing
        '
        'SwLabel35
        '
        Me.SwLabel35.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel35.Location = New System.Drawing.Point(102, 353)
        Me.SwLabel35.Name = "SwLabel35"
        Me.SwLabel35.Size = New System.Drawing.Size(104, 23)
        Me.SwLabel35.TabIndex = 28
        Me.SwLabel35.Text = "Then Every :"
        Me.SwLabel35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel35.ZControlId = 0
        '
        'SwLabel32
        '
        Me.SwLabel32.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel32.Location = New System.Drawing.Point(255, 261)
        Me.SwLabel32.Name = "SwLabel32"
        Me.SwLabel32.Size = New System.Drawing.Size(97, 23)
        Me.SwLabel32.TabIndex = 20
        Me.SwLabel32.Text = "visits or after"
        Me.SwLabel32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel32.ZControlId = 0
        '
        'SwTextBox12
        '
        Me.SwTextBox12.EnableSpellChecking = False
        Me.SwTextBox12.Location = New System.Drawing.Point(206, 261)
        Me.SwTextBox12.MaxLength = 100
        Me.SwTextBox12.Name = "SwTextBox12"
        Me.SwTextBox12.Size = New System.Drawing.Size(40, 24)
        Me.SwTextBox12.TabIndex = 19
        Me.SwTextBox12.Z_Val_FieldReference = Nothing
        Me.SwTextBox12.Z_Val_MaskEdit = ""
        Me.SwTextBox12.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.NotSet
        Me.SwTextBox12.Z_Val_Required = False
        Me.SwTextBox12.Z_Val_ShowErrorIcon = False
        Me.SwTextBox12.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.NotSet
        Me.SwTextBox12.Z_Val_ValidText = Nothing
        Me.SwTextBox12.ZColumnName = "outcome_2_every"
        Me.SwTextBox12.ZControlId = 0
        Me.SwTextBox12.ZDataType = Nothing
        Me.SwTextBox12.ZIsKey = False
        Me.SwTextBox12.ZNotesMiscKey = False
        Me.SwTextBox12.ZScreenPartId = 0
        Me.SwTextBox12.ZTableName = Nothing
        '
        'SwLabel33
        '
        Me.SwLabel33.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel33.Location = New System.Drawing.Point(102, 261)
        Me.SwLabel33.Name = "SwLabel33"
        Me.SwLabel33.Size = New System.Drawing.Size(104, 23)
        Me.SwLabel33.TabIndex = 18
        Me.SwLabel33.Text = "Then Every :"
        Me.SwLabel33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel33.ZControlId = 0
        '
        'SwLabel30
        '
        Me.SwLabel30.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel30.Location = New System.Drawing.Point(252, 169)
        Me.SwLabel30.Name = "SwLabel30"
        Me.SwLabel30.Size = New System.Drawing.Size(97, 23)
        Me.SwLabel30.TabIndex = 7
        Me.SwLabel30.Text = "visits or after"
        Me.SwLabel30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel30.ZControlId = 0
        '
        'SwTextBox5
        '
        Me.SwTextBox5.EnableSpellChecking = False
        Me.SwTextBox5.Location = New System.Drawing.Point(203, 169)
        Me.SwTextBox5.MaxLength = 100
        Me.SwTextBox5.Name = "SwTextBox5"
        Me.SwTextBox5.Size = New System.Drawing.Size(40, 24)
        Me.SwTextBox5.TabIndex = 9
        Me.SwTextBox5.Z_Val_FieldReference = Nothing
        Me.SwTextBox5.Z_Val_MaskEdit = ""
        Me.SwTextBox5.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.NotSet
        Me.SwTextBox5.Z_Val_Required = False
        Me.SwTextBox5.Z_Val_ShowErrorIcon = False
        Me.SwTextBox5.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.NotSet
        Me.SwTextBox5.Z_Val_ValidText = Nothing
        Me.SwTextBox5.ZColumnName = "outcome_1_every"
        Me.SwTextBox5.ZControlId = 0
        Me.SwTextBox5.ZDataType = Nothing
        Me.SwTextBox5.ZIsKey = False
        Me.SwTextBox5.ZNotesMiscKey = False
        Me.SwTextBox5.ZScreenPartId = 0
        Me.SwTextBox5.ZTableName = Nothing
        '
        'SwLabel31
        '
        Me.SwLabel31.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel31.Location = New System.Drawing.Point(99, 169)
        Me.SwLabel31.Name = "SwLabel31"
        Me.SwLabel31.Size = New System.Drawing.Size(104, 23)
        Me.SwLabel31.TabIndex = 8
        Me.SwLabel31.Text = "Then Every :"
        Me.SwLabel31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel31.ZControlId = 0
        '
        'SwLabel27
        '
        Me.SwLabel27.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel27.Location = New System.Drawing.Point(6, 321)
        Me.SwLabel27.Name = "SwLabel27"
        Me.SwLabel27.Size = New System.Drawing.Size(88, 21)
        Me.SwLabel27.TabIndex = 25
        Me.SwLabel27.Text = "Outcome 3:"
        Me.SwLabel27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel27.ZControlId = 0
        '
        'cmbOutcome3
        '
        Me.cmbOutcome3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOutcome3.Location = New System.Drawing.Point(102, 321)
        Me.cmbOutcome3.Name = "cmbOutcome3"
        Me.cmbOutcome3.Size = New System.Drawing.Size(288, 26)
        Me.cmbOutcome3.TabIndex = 26
        Me.cmbOutcome3.ZColumnName = "outcome_3"
        Me.cmbOutcome3.ZComboBoxId = 26
        Me.cmbOutcome3.ZControlId = 0
        Me.cmbOutcome3.ZDataType = "Number"
        Me.cmbOutcome3.ZIsKey = False
        Me.cmbOutcome3.ZTableName = Nothing
        '
        'SwLabel28
        '
        Me.SwLabel28.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel28.Location = New System.Drawing.Point(6, 229)
        Me.SwLabel28.Name = "SwLabel28"
        Me.SwLabel28.Size = New System.Drawing.Size(88, 21)
        Me.SwLabel28.TabIndex = 14
        Me.SwLabel28.Text = "Outcome 2:"
        Me.SwLabel28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel28.ZControlId = 0
        '
        'cmbOutcome2
        '
        Me.cmbOutcome2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOutcome2.Location = New System.Drawing.Point(102, 229)
        Me.cmbOutcome2.Name = "cmbOutcome2"
        Me.cmbOutcome2.Size = New System.Drawing.Size(288, 26)
        Me.cmbOutcome2.TabIndex = 15
        Me.cmbOutcome2.ZColumnName = "outcome_2"
        Me.cmbOutcome2.ZComboBoxId = 26
        Me.cmbOutcome2.ZControlId = 0
        Me.cmbOutcome2.ZDataType = "Number"
        Me.cmbOutcome2.ZIsKey = False
        Me.cmbOutcome2.ZTableName = Nothing
        '
        'SwLabel29
        '
        Me.SwLabel29.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel29.Location = New System.Drawing.Point(3, 137)
        Me.SwLabel29.Name = "SwLabel29"
        Me.SwLabel29.Size = New System.Drawing.Size(88, 21)
        Me.SwLabel29.TabIndex = 5
        Me.SwLabel29.Text = "Outcome 1:"
        Me.SwLabel29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel29.ZControlId = 0
        '
        'cmbOutcome1
        '
        Me.cmbOutcome1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOutcome1.Location = New System.Drawing.Point(99, 137)
        Me.cmbOutcome1.Name = "cmbOutcome1"
        Me.cmbOutcome1.Size = New System.Drawing.Size(288, 26)
    End Sub
End Class
