<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PatientMiscEdit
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
        Me.lblCase = New Melralin.Solutions.swWindowControls.swLabel
        Me.cmbCase = New Melralin.Solutions.swWindowControls.swComboBox
        Me.dtpNoteDate = New Melralin.Solutions.swWindowControls.swDateTimePicker
        Me.SwLabel1 = New Melralin.Solutions.swWindowControls.swLabel
        Me.txtMiscNote = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel2 = New Melralin.Solutions.swWindowControls.swLabel
        Me.cmbProvider = New Melralin.Solutions.swWindowControls.swComboBox
        Me.SwLabel5 = New Melralin.Solutions.swWindowControls.swLabel
        Me.cmbReason = New Melralin.Solutions.swWindowControls.swComboBox
        Me.SwLabel3 = New Melralin.Solutions.swWindowControls.swLabel
        Me.txtCaseId = New Melralin.Solutions.swWindowControls.swTextBox
        Me.txtNoteId = New Melralin.Solutions.swWindowControls.swTextBox
        Me.txtPatientId = New Melralin.Solutions.swWindowControls.swTextBox
        Me.pnlStandard.SuspendLayout()
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlStandard
        '
        Me.pnlStandard.Size = New System.Drawing.Size(80, 294)
        '
        'lblCase
        '
        Me.lblCase.BackColor = System.Drawing.Color.Transparent
        Me.lblCase.Location = New System.Drawing.Point(82, 12)
        Me.lblCase.Name = "lblCase"
        Me.lblCase.Size = New System.Drawing.Size(64, 23)
        Me.lblCase.TabIndex = 6
        Me.lblCase.Text = "Case:"
        Me.lblCase.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbCase
        '
        Me.cmbCase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCase.Location = New System.Drawing.Point(184, 12)
        Me.cmbCase.Name = "cmbCase"
        Me.cmbCase.Size = New System.Drawing.Size(442, 26)
        Me.cmbCase.TabIndex = 7
        Me.cmbCase.ZColumnName = ""
        Me.cmbCase.ZComboBoxId = 17
        Me.cmbCase.ZControlId = 0
        Me.cmbCase.ZDataType = ""
        Me.cmbCase.ZIsKey = False
        Me.cmbCase.ZTableName = Nothing
        '
        'dtpNoteDate
        '
        Me.dtpNoteDate.Checked = False
        Me.dtpNoteDate.Location = New System.Drawing.Point(184, 44)
        Me.dtpNoteDate.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpNoteDate.Name = "dtpNoteDate"
        Me.dtpNoteDate.ShowCheckBox = True
        Me.dtpNoteDate.Size = New System.Drawing.Size(442, 24)
        Me.dtpNoteDate.TabIndex = 9
        Me.dtpNoteDate.ZColumnName = "note_dt"
        Me.dtpNoteDate.ZControlId = 0
        Me.dtpNoteDate.ZIsKey = False
        Me.dtpNoteDate.ZTableName = Nothing
        '
        'SwLabel1
        '
        Me.SwLabel1.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel1.Location = New System.Drawing.Point(82, 44)
        Me.SwLabel1.Name = "SwLabel1"
        Me.SwLabel1.Size = New System.Drawing.Size(56, 23)
        Me.SwLabel1.TabIndex = 8
        Me.SwLabel1.Text = "Date:"
        Me.SwLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMiscNote
        '
        Me.txtMiscNote.BackColor = System.Drawing.Color.PapayaWhip
        Me.txtMiscNote.Location = New System.Drawing.Point(184, 117)
        Me.txtMiscNote.Multiline = True
        Me.txtMiscNote.Name = "txtMiscNote"
        Me.txtMiscNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMiscNote.Size = New System.Drawing.Size(442, 125)
        Me.txtMiscNote.TabIndex = 10
        Me.txtMiscNote.Z_Val_FieldReference = Nothing
        Me.txtMiscNote.Z_Val_MaskEdit = ""
        Me.txtMiscNote.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtMiscNote.Z_Val_Required = False
        Me.txtMiscNote.Z_Val_ShowErrorIcon = False
        Me.txtMiscNote.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtMiscNote.Z_Val_ValidText = Nothing
        Me.txtMiscNote.ZColumnName = "misc_note"
        Me.txtMiscNote.ZControlId = 0
        Me.txtMiscNote.ZDataType = Nothing
        Me.txtMiscNote.ZIsKey = False
        Me.txtMiscNote.ZNotesMiscKey = False
        Me.txtMiscNote.ZScreenPartId = 7
        Me.txtMiscNote.ZTableName = Nothing
        '
        'SwLabel2
        '
        Me.SwLabel2.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel2.Location = New System.Drawing.Point(86, 118)
        Me.SwLabel2.Name = "SwLabel2"
        Me.SwLabel2.Size = New System.Drawing.Size(56, 23)
        Me.SwLabel2.TabIndex = 11
        Me.SwLabel2.Text = "Note:"
        Me.SwLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbProvider
        '
        Me.cmbProvider.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbProvider.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProvider.Location = New System.Drawing.Point(184, 254)
        Me.cmbProvider.Name = "cmbProvider"
        Me.cmbProvider.Size = New System.Drawing.Size(442, 26)
        Me.cmbProvider.TabIndex = 199
        Me.cmbProvider.ZColumnName = "note_provider_id"
        Me.cmbProvider.ZComboBoxId = 5
        Me.cmbProvider.ZControlId = 0
        Me.cmbProvider.ZDataType = "Number"
        Me.cmbProvider.ZIsKey = False
        Me.cmbProvider.ZTableName = Nothing
        '
        'SwLabel5
        '
        Me.SwLabel5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SwLabel5.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel5.Location = New System.Drawing.Point(82, 255)
        Me.SwLabel5.Name = "SwLabel5"
        Me.SwLabel5.Size = New System.Drawing.Size(77, 23)
        Me.SwLabel5.TabIndex = 198
        Me.SwLabel5.Text = "Provider:"
        Me.SwLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbReason
        '
        Me.cmbReason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReason.Location = New System.Drawing.Point(184, 74)
        Me.cmbReason.Name = "cmbReason"
        Me.cmbReason.Size = New System.Drawing.Size(442, 26)
        Me.cmbReason.TabIndex = 201
        Me.cmbReason.ZColumnName = "note_type_id"
        Me.cmbReason.ZComboBoxId = 45
        Me.cmbReason.ZControlId = 0
        Me.cmbReason.ZDataType = "Number"
        Me.cmbReason.ZIsKey = False
        Me.cmbReason.ZTableName = Nothing
        '
        'SwLabel3
        '
        Me.SwLabel3.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel3.Location = New System.Drawing.Point(82, 70)
        Me.SwLabel3.Name = "SwLabel3"
        Me.SwLabel3.Size = New System.Drawing.Size(100, 32)
        Me.SwLabel3.TabIndex = 200
        Me.SwLabel3.Text = "Note Reason:"
        Me.SwLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCaseId
        '
        Me.txtCaseId.Location = New System.Drawing.Point(85, 183)
        Me.txtCaseId.Name = "txtCaseId"
        Me.txtCaseId.Size = New System.Drawing.Size(100, 24)
        Me.txtCaseId.TabIndex = 204
        Me.txtCaseId.Text = "SwTextBox2"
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
        'txtNoteId
        '
        Me.txtNoteId.Location = New System.Drawing.Point(85, 207)
        Me.txtNoteId.Name = "txtNoteId"
        Me.txtNoteId.Size = New System.Drawing.Size(100, 24)
        Me.txtNoteId.TabIndex = 203
        Me.txtNoteId.Text = "SwTextBox2"
        Me.txtNoteId.Visible = False
        Me.txtNoteId.Z_Val_FieldReference = Nothing
        Me.txtNoteId.Z_Val_MaskEdit = ""
        Me.txtNoteId.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtNoteId.Z_Val_Required = False
        Me.txtNoteId.Z_Val_ShowErrorIcon = False
        Me.txtNoteId.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtNoteId.Z_Val_ValidText = Nothing
        Me.txtNoteId.ZColumnName = "note_id"
        Me.txtNoteId.ZControlId = 0
        Me.txtNoteId.ZDataType = "Number"
        Me.txtNoteId.ZIsKey = True
        Me.txtNoteId.ZNotesMiscKey = True
        Me.txtNoteId.ZScreenPartId = 0
        Me.txtNoteId.ZTableName = Nothing
        '
        'txtPatientId
        '
        Me.txtPatientId.Location = New System.Drawing.Point(85, 159)
        Me.txtPatientId.Name = "txtPatientId"
        Me.txtPatientId.Size = New System.Drawing.Size(100, 24)
        Me.txtPatientId.TabIndex = 202
        Me.txtPatientId.Text = "SwTextBox2"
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
        'PatientMiscEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(635, 294)
        Me.Controls.Add(Me.txtCaseId)
        Me.Controls.Add(Me.txtNoteId)
        Me.Controls.Add(Me.txtPatientId)
        Me.Controls.Add(Me.cmbReason)
        Me.Controls.Add(Me.SwLabel3)
        Me.Controls.Add(Me.cmbProvider)
        Me.Controls.Add(Me.SwLabel5)
        Me.Controls.Add(Me.SwLabel2)
        Me.Controls.Add(Me.txtMiscNote)
        Me.Controls.Add(Me.lblCase)
        Me.Controls.Add(Me.cmbCase)
        Me.Controls.Add(Me.dtpNoteDate)
        Me.Controls.Add(Me.SwLabel1)
        Me.Name = "PatientMiscEdit"
        Me.Text = "PatientMiscEdit"
        Me.ZTableName = "patient_misc_notes"
        Me.Controls.SetChildIndex(Me.pnlStandard, 0)
        Me.Controls.SetChildIndex(Me.SwLabel1, 0)
        Me.Controls.SetChildIndex(Me.dtpNoteDate, 0)
        Me.Controls.SetChildIndex(Me.cmbCase, 0)
        Me.Controls.SetChildIndex(Me.lblCase, 0)
        Me.Controls.SetChildIndex(Me.txtMiscNote, 0)
        Me.Controls.SetChildIndex(Me.SwLabel2, 0)
        Me.Controls.SetChildIndex(Me.SwLabel5, 0)
        Me.Controls.SetChildIndex(Me.cmbProvider, 0)
        Me.Controls.SetChildIndex(Me.SwLabel3, 0)
        Me.Controls.SetChildIndex(Me.cmbReason, 0)
        Me.Controls.SetChildIndex(Me.txtPatientId, 0)
        Me.Controls.SetChildIndex(Me.txtNoteId, 0)
        Me.Controls.SetChildIndex(Me.txtCaseId, 0)
        Me.pnlStandard.ResumeLayout(False)
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCase As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents cmbCase As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents dtpNoteDate As Melralin.Solutions.swWindowControls.swDateTimePicker
    Friend WithEvents SwLabel1 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtMiscNote As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel2 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents cmbProvider As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents SwLabel5 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents cmbReason As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents SwLabel3 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtCaseId As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtNoteId As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtPatientId As Melralin.Solutions.swWindowControls.swTextBox
End Class
