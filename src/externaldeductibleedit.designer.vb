<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExternalDeductibleEdit
    Inherits melralin.solutions.swfrmstandardsave.swfrmStandardSave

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
        Me.SwLabel55 = New melralin.solutions.swWindowControls.swLabel
        Me.dtpStartDt = New melralin.solutions.swWindowControls.swDateTimePicker
        Me.txtAmt = New melralin.solutions.swWindowControls.swTextBox
        Me.SwLabel93 = New melralin.solutions.swWindowControls.swLabel
        Me.txtDescription = New melralin.solutions.swWindowControls.swTextBox
        Me.SwLabel2 = New melralin.solutions.swWindowControls.swLabel
        Me.txtPatientId = New melralin.solutions.swWindowControls.swTextBox
        Me.txtCaseId = New melralin.solutions.swWindowControls.swTextBox
        Me.txtDeductibleId = New melralin.solutions.swWindowControls.swTextBox
        Me.pnlStandard.SuspendLayout()
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlStandard
        '
        Me.pnlStandard.Size = New System.Drawing.Size(80, 171)
        '
        'SwLabel55
        '
        Me.SwLabel55.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel55.Location = New System.Drawing.Point(86, 9)
        Me.SwLabel55.Name = "SwLabel55"
        Me.SwLabel55.Size = New System.Drawing.Size(109, 24)
        Me.SwLabel55.TabIndex = 0
        Me.SwLabel55.Text = "Effective Date:"
        Me.SwLabel55.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel55.ZControlId = 0
        '
        'dtpStartDt
        '
        Me.dtpStartDt.Checked = False
        Me.dtpStartDt.Location = New System.Drawing.Point(204, 12)
        Me.dtpStartDt.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpStartDt.Name = "dtpStartDt"
        Me.dtpStartDt.ShowCheckBox = True
        Me.dtpStartDt.Size = New System.Drawing.Size(415, 24)
        Me.dtpStartDt.TabIndex = 1
        Me.dtpStartDt.ZColumnName = "effective_dt"
        Me.dtpStartDt.ZControlId = 0
        Me.dtpStartDt.ZIsKey = False
        Me.dtpStartDt.ZTableName = Nothing
        '
        'txtAmt
        '
        Me.txtAmt.EnableSpellChecking = False
        Me.txtAmt.Location = New System.Drawing.Point(204, 78)
        Me.txtAmt.MaxLength = 15
        Me.txtAmt.Name = "txtAmt"
        Me.txtAmt.Size = New System.Drawing.Size(87, 24)
        Me.txtAmt.TabIndex = 5
        Me.txtAmt.Z_Val_FieldReference = Nothing
        Me.txtAmt.Z_Val_MaskEdit = ""
        Me.txtAmt.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtAmt.Z_Val_Required = False
        Me.txtAmt.Z_Val_ShowErrorIcon = False
        Me.txtAmt.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.Numeric
        Me.txtAmt.Z_Val_ValidText = "0123456789."
        Me.txtAmt.ZColumnName = "amt"
        Me.txtAmt.ZControlId = 0
        Me.txtAmt.ZDataType = "Decimal"
        Me.txtAmt.ZIsKey = False
        Me.txtAmt.ZNotesMiscKey = False
        Me.txtAmt.ZScreenPartId = 0
        Me.txtAmt.ZTableName = Nothing
        '
        'SwLabel93
        '
        Me.SwLabel93.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel93.Location = New System.Drawing.Point(87, 78)
        Me.SwLabel93.Name = "SwLabel93"
        Me.SwLabel93.Size = New System.Drawing.Size(80, 24)
        Me.SwLabel93.TabIndex = 4
        Me.SwLabel93.Text = "Amount:"
        Me.SwLabel93.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel93.ZControlId = 0
        '
        'txtDescription
        '
        Me.txtDescription.EnableSpellChecking = False
        Me.txtDescription.Location = New System.Drawing.Point(204, 46)
        Me.txtDescription.MaxLength = 15
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(415, 24)
        Me.txtDescription.TabIndex = 3
        Me.txtDescription.Z_Val_FieldReference = Nothing
        Me.txtDescription.Z_Val_MaskEdit = ""
        Me.txtDescription.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtDescription.Z_Val_Required = False
        Me.txtDescription.Z_Val_ShowErrorIcon = False
        Me.txtDescription.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtDescription.Z_Val_ValidText = ""
        Me.txtDescription.ZColumnName = "description"
        Me.txtDescription.ZControlId = 0
        Me.txtDescription.ZDataType = ""
        Me.txtDescription.ZIsKey = False
        Me.txtDescription.ZNotesMiscKey = False
        Me.txtDescription.ZScreenPartId = 0
        Me.txtDescription.ZTableName = Nothing
        '
        'SwLabel2
        '
        Me.SwLabel2.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel2.Location = New System.Drawing.Point(87, 46)
        Me.SwLabel2.Name = "SwLabel2"
        Me.SwLabel2.Size = New System.Drawing.Size(108, 24)
        Me.SwLabel2.TabIndex = 2
        Me.SwLabel2.Text = "Description:"
        Me.SwLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel2.ZControlId = 0
        '
        'txtPatientId
        '
        Me.txtPatientId.EnableSpellChecking = False
        Me.txtPatientId.Location = New System.Drawing.Point(430, 135)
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
        Me.txtCaseId.Location = New System.Drawing.Point(495, 135)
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
        'txtDeductibleId
        '
        Me.txtDeductibleId.EnableSpellChecking = False
        Me.txtDeductibleId.Location = New System.Drawing.Point(560, 135)
        Me.txtDeductibleId.MaxLength = 14
        Me.txtDeductibleId.Name = "txtDeductibleId"
        Me.txtDeductibleId.Size = New System.Drawing.Size(59, 24)
        Me.txtDeductibleId.TabIndex = 14
        Me.txtDeductibleId.Visible = False
        Me.txtDeductibleId.Z_Val_FieldReference = Nothing
        Me.txtDeductibleId.Z_Val_MaskEdit = ""
        Me.txtDeductibleId.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtDeductibleId.Z_Val_Required = False
        Me.txtDeductibleId.Z_Val_ShowErrorIcon = False
        Me.txtDeductibleId.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtDeductibleId.Z_Val_ValidText = Nothing
        Me.txtDeductibleId.ZColumnName = "deductible_id"
        Me.txtDeductibleId.ZControlId = 0
        Me.txtDeductibleId.ZDataType = "Number"
        Me.txtDeductibleId.ZIsKey = True
        Me.txtDeductibleId.ZNotesMiscKey = False
        Me.txtDeductibleId.ZScreenPartId = 0
        Me.txtDeductibleId.ZTableName = Nothing
        '
        'ExternalDeductibleEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(631, 171)
        Me.Controls.Add(Me.txtDeductibleId)
        Me.Controls.Add(Me.txtCaseId)
        Me.Controls.Add(Me.txtPatientId)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.SwLabel2)
        Me.Controls.Add(Me.txtAmt)
        Me.Controls.Add(Me.SwLabel93)
        Me.Controls.Add(Me.SwLabel55)
        Me.Controls.Add(Me.dtpStartDt)
        Me.Name = "ExternalDeductibleEdit"
        Me.Text = "Patient Deductible"
        Me.ZTableName = "patient_external_deductibles"
        Me.Controls.SetChildIndex(Me.pnlStandard, 0)
        Me.Controls.SetChildIndex(Me.dtpStartDt, 0)
        Me.Controls.SetChildIndex(Me.SwLabel55, 0)
        Me.Controls.SetChildIndex(Me.SwLabel93, 0)
        Me.Controls.SetChildIndex(Me.txtAmt, 0)
        Me.Controls.SetChildIndex(Me.SwLabel2, 0)
        Me.Controls.SetChildIndex(Me.txtDescription, 0)
        Me.Controls.SetChildIndex(Me.txtPatientId, 0)
        Me.Controls.SetChildIndex(Me.txtCaseId, 0)
        Me.Controls.SetChildIndex(Me.txtDeductibleId, 0)
        Me.pnlStandard.ResumeLayout(False)
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SwLabel55 As melralin.solutions.swWindowControls.swLabel
    Friend WithEvents dtpStartDt As melralin.solutions.swWindowControls.swDateTimePicker
    Friend WithEvents txtAmt As melralin.solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel93 As melralin.solutions.swWindowControls.swLabel
    Friend WithEvents txtDescription As melralin.solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel2 As melralin.solutions.swWindowControls.swLabel
    Friend WithEvents txtPatientId As melralin.solutions.swWindowControls.swTextBox
    Friend WithEvents txtCaseId As melralin.solutions.swWindowControls.swTextBox
    Friend WithEvents txtDeductibleId As melralin.solutions.swWindowControls.swTextBox
End Class
