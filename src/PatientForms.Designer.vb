Partial Class PatientForms
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents AxSigPlus1 As AxSIGPLUSLib.AxSigPlus
    Friend WithEvents btnDown As Melralin.Solutions.swWindowControls.swButtonGeneric
    Friend WithEvents btnUp As Melralin.Solutions.swWindowControls.swButtonGeneric
    Friend WithEvents viewer As AxVSPDFViewerX.AxVSPDFViewer
    Friend WithEvents pnlOnScreenSignature As System.Windows.Forms.Panel
    Friend WithEvents lblInstructions As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents pbSaveSignature As Melralin.Solutions.swWindowControls.swButton
    Friend WithEvents pbClearSignature As Melralin.Solutions.swWindowControls.swButton
    Friend WithEvents ipMisc1 As melralin.solutions.inkcontrols.swInkPicture
    Friend WithEvents pbBackToDocument As Melralin.Solutions.swWindowControls.swButton
    Friend WithEvents btnClear As Melralin.Solutions.swWindowControls.swButton
    Friend WithEvents pbSign As Melralin.Solutions.swWindowControls.swButtonGeneric
    Friend WithEvents SwLabel2 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents cmbForms As Melralin.Solutions.swWindowControls.swComboBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PatientForms))
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.btnDown = New Melralin.Solutions.swWindowControls.swButtonGeneric
        Me.btnUp = New Melralin.Solutions.swWindowControls.swButtonGeneric
        Me.viewer = New AxVSPDFViewerX.AxVSPDFViewer
        Me.pnlOnScreenSignature = New System.Windows.Forms.Panel
        Me.pbBackToDocument = New Melralin.Solutions.swWindowControls.swButton
        Me.lblInstructions = New Melralin.Solutions.swWindowControls.swLabel
        Me.pbSaveSignature = New Melralin.Solutions.swWindowControls.swButton
        Me.pbClearSignature = New Melralin.Solutions.swWindowControls.swButton
        Me.ipMisc1 = New melralin.solutions.inkcontrols.swInkPicture
        Me.btnClear = New Melralin.Solutions.swWindowControls.swButton
        Me.pbSign = New Melralin.Solutions.swWindowControls.swButtonGeneric
        Me.SwLabel2 = New Melralin.Solutions.swWindowControls.swLabel
        Me.cmbForms = New Melralin.Solutions.swWindowControls.swComboBox
        Me.pnlStandard.SuspendLayout()
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.viewer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlOnScreenSignature.SuspendLayout()
        CType(Me.ipMisc1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlStandard
        '
        Me.pnlStandard.Controls.Add(Me.pbSign)
        Me.pnlStandard.Size = New System.Drawing.Size(80, 588)
        Me.pnlStandard.Controls.SetChildIndex(Me.swButtonClose, 0)
        Me.pnlStandard.Controls.SetChildIndex(Me.pbSign, 0)
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'btnDown
        '
        Me.btnDown.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnDown.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDown.Image = CType(resources.GetObject("btnDown.Image"), System.Drawing.Image)
        Me.btnDown.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnDown.Location = New System.Drawing.Point(875, 379)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(106, 56)
        Me.btnDown.TabIndex = 19
        Me.btnDown.Text = "Down"
        Me.btnDown.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnDown.ZControlId = 18
        '
        'btnUp
        '
        Me.btnUp.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnUp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUp.Image = CType(resources.GetObject("btnUp.Image"), System.Drawing.Image)
        Me.btnUp.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnUp.Location = New System.Drawing.Point(875, 249)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(106, 56)
        Me.btnUp.TabIndex = 18
        Me.btnUp.Text = "Up"
        Me.btnUp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnUp.ZControlId = 17
        '
        'viewer
        '
        Me.viewer.Location = New System.Drawing.Point(89, 52)
        Me.viewer.Name = "viewer"
        Me.viewer.OcxState = CType(resources.GetObject("viewer.OcxState"), System.Windows.Forms.AxHost.State)
        Me.viewer.Size = New System.Drawing.Size(913, 524)
        Me.viewer.TabIndex = 21
        '
        'pnlOnScreenSignature
        '
        Me.pnlOnScreenSignature.BackColor = System.Drawing.Color.White
        Me.pnlOnScreenSignature.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlOnScreenSignature.Controls.Add(Me.pbBackToDocument)
        Me.pnlOnScreenSignature.Controls.Add(Me.lblInstructions)
        Me.pnlOnScreenSignature.Controls.Add(Me.pbSaveSignature)
        Me.pnlOnScreenSignature.Controls.Add(Me.pbClearSignature)
        Me.pnlOnScreenSignature.Controls.Add(Me.ipMisc1)
        Me.pnlOnScreenSignature.Location = New System.Drawing.Point(86, 85)
        Me.pnlOnScreenSignature.Name = "pnlOnScreenSignature"
        Me.pnlOnScreenSignature.Size = New System.Drawing.Size(926, 390)
        Me.pnlOnScreenSignature.TabIndex = 23
        Me.pnlOnScreenSignature.Visible = False
        '
        'pbBackToDocument
        '
        Me.pbBackToDocument.BackColor = System.Drawing.SystemColors.Control
        Me.pbBackToDocument.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.pbBackToDocument.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbBackToDocument.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.pbBackToDocument.Location = New System.Drawing.Point(688, 316)
        Me.pbBackToDocument.Name = "pbBackToDocument"
        Me.pbBackToDocument.Size = New System.Drawing.Size(227, 56)
        Me.pbBackToDocument.TabIndex = 25
        Me.pbBackToDocument.Text = "Back to document"
        Me.pbBackToDocument.UseVisualStyleBackColor = False
        Me.pbBackToDocument.ZControlId = 19
        '
        'lblInstructions
        '
        Me.lblInstructions.BackColor = System.Drawing.Color.Transparent
        Me.lblInstructions.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInstructions.Location = New System.Drawing.Point(13, 12)
        Me.lblInstructions.Name = "lblInstructions"
        Me.lblInstructions.Size = New System.Drawing.Size(900, 63)
        Me.lblInstructions.TabIndex = 24
        Me.lblInstructions.Text = "Please sign on the screen in the box below"
        Me.lblInstructions.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblInstructions.ZControlId = 0
        '
        'pbSaveSignature
        '
        Me.pbSaveSignature.BackColor = System.Drawing.SystemColors.Control
        Me.pbSaveSignature.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.pbSaveSignature.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbSaveSignature.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.pbSaveSignature.Location = New System.Drawing.Point(341, 316)
        Me.pbSaveSignature.Name = "pbSaveSignature"
        Me.pbSaveSignature.Size = New System.Drawing.Size(227, 56)
        Me.pbSaveSignature.TabIndex = 23
        Me.pbSaveSignature.Text = "Save Signature"
        Me.pbSaveSignature.UseVisualStyleBackColor = False
        Me.pbSaveSignature.ZControlId = 19
        '
        'pbClearSignature
        '
        Me.pbClearSignature.BackColor = System.Drawing.SystemColors.Control
        Me.pbClearSignature.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.pbClearSignature.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbClearSignature.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.pbClearSignature.Location = New System.Drawing.Point(13, 316)
        Me.pbClearSignature.Name = "pbClearSignature"
        Me.pbClearSignature.Size = New System.Drawing.Size(227, 56)
        Me.pbClearSignature.TabIndex = 22
        Me.pbClearSignature.Text = "Clear Signature"
        Me.pbClearSignature.UseVisualStyleBackColor = False
        Me.pbClearSignature.ZControlId = 19
        '
        'ipMisc1
        '
        Me.ipMisc1.BackColor = System.Drawing.Color.White
        Me.ipMisc1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ipMisc1.InkEnabled = False
        Me.ipMisc1.Location = New System.Drawing.Point(13, 89)
        Me.ipMisc1.MarginX = -2147483648
        Me.ipMisc1.MarginY = -2147483648
        Me.ipMisc1.Name = "ipMisc1"
        Me.ipMisc1.Size = New System.Drawing.Size(900, 213)
        Me.ipMisc1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.ipMisc1.TabIndex = 2
        Me.ipMisc1.ZColumnName = "misc_picture_1"
        Me.ipMisc1.ZControlId = 0
        Me.ipMisc1.ZTableName = Nothing
        '
        'btnClear
        '
        Me.btnClear.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnClear.BackColor = System.Drawing.SystemColors.Control
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClear.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnClear.Location = New System.Drawing.Point(875, 393)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(106, 56)
        Me.btnClear.TabIndex = 20
        Me.btnClear.Text = "Sign Document"
        Me.btnClear.UseVisualStyleBackColor = False
        Me.btnClear.ZControlId = 19
        '
        'pbSign
        '
        Me.pbSign.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.pbSign.Location = New System.Drawing.Point(8, 262)
        Me.pbSign.Name = "pbSign"
        Me.pbSign.Size = New System.Drawing.Size(64, 64)
        Me.pbSign.TabIndex = 4
        Me.pbSign.Text = "Sign"
        Me.pbSign.ZControlId = 0
        '
        'SwLabel2
        '
        Me.SwLabel2.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel2.Location = New System.Drawing.Point(88, 9)
        Me.SwLabel2.Name = "SwLabel2"
        Me.SwLabel2.Size = New System.Drawing.Size(56, 23)
        Me.SwLabel2.TabIndex = 24
        Me.SwLabel2.Text = "Form:"
        Me.SwLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel2.ZControlId = 0
        '
        'cmbForms
        '
        Me.cmbForms.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbForms.Location = New System.Drawing.Point(150, 8)
        Me.cmbForms.Name = "cmbForms"
        Me.cmbForms.Size = New System.Drawing.Size(849, 26)
        Me.cmbForms.TabIndex = 25
        Me.cmbForms.ZColumnName = "form_id"
        Me.cmbForms.ZComboBoxId = 76
        Me.cmbForms.ZControlId = 0
        Me.cmbForms.ZDataType = "Number"
        Me.cmbForms.ZIsKey = False
        Me.cmbForms.ZTableName = Nothing
        '
        'PatientForms
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 17)
        Me.ClientSize = New System.Drawing.Size(1014, 588)
        Me.Controls.Add(Me.SwLabel2)
        Me.Controls.Add(Me.cmbForms)
        Me.Controls.Add(Me.pnlOnScreenSignature)
        Me.Controls.Add(Me.viewer)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUp)
        Me.Name = "PatientForms"
        Me.Text = "Form Signing"
        Me.ZScreenId = 1000
        Me.Controls.SetChildIndex(Me.btnUp, 0)
        Me.Controls.SetChildIndex(Me.btnDown, 0)
        Me.Controls.SetChildIndex(Me.viewer, 0)
        Me.Controls.SetChildIndex(Me.pnlOnScreenSignature, 0)
        Me.Controls.SetChildIndex(Me.pnlStandard, 0)
        Me.Controls.SetChildIndex(Me.cmbForms, 0)
        Me.Controls.SetChildIndex(Me.SwLabel2, 0)
        Me.pnlStandard.ResumeLayout(False)
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.viewer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlOnScreenSignature.ResumeLayout(False)
        CType(Me.ipMisc1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
