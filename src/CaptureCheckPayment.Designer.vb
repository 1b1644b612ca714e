<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CaptureCheckPayment
    Inherits Melralin.Solutions.swfrmStandard.swfrmStandard

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents txtCheckNumber As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel26 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel1 As Melralin.Solutions.swWindowControls.swLabel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.txtCheckNumber = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel26 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel1 = New Melralin.Solutions.swWindowControls.swLabel
        Me.pnlStandard.SuspendLayout()
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlStandard
        '
        Me.pnlStandard.Size = New System.Drawing.Size(80, 111)
        '
        'txtCheckNumber
        '
        Me.txtCheckNumber.EnableSpellChecking = False
        Me.txtCheckNumber.Location = New System.Drawing.Point(89, 73)
        Me.txtCheckNumber.MaxLength = 15
        Me.txtCheckNumber.Name = "txtCheckNumber"
        Me.txtCheckNumber.Size = New System.Drawing.Size(341, 24)
        Me.txtCheckNumber.TabIndex = 0
        Me.txtCheckNumber.Z_Val_FieldReference = Nothing
        Me.txtCheckNumber.Z_Val_MaskEdit = ""
        Me.txtCheckNumber.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtCheckNumber.Z_Val_Required = False
        Me.txtCheckNumber.Z_Val_ShowErrorIcon = False
        Me.txtCheckNumber.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.PostError
        Me.txtCheckNumber.Z_Val_ValidText = Nothing
        Me.txtCheckNumber.ZColumnName = ""
        Me.txtCheckNumber.ZControlId = 0
        Me.txtCheckNumber.ZDataType = Nothing
        Me.txtCheckNumber.ZIsKey = False
        Me.txtCheckNumber.ZNotesMiscKey = False
        Me.txtCheckNumber.ZScreenPartId = 0
        Me.txtCheckNumber.ZTableName = Nothing
        '
        'SwLabel26
        '
        Me.SwLabel26.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel26.Location = New System.Drawing.Point(86, 46)
        Me.SwLabel26.Name = "SwLabel26"
        Me.SwLabel26.Size = New System.Drawing.Size(88, 24)
        Me.SwLabel26.TabIndex = 6
        Me.SwLabel26.Text = "Check#:"
        Me.SwLabel26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel26.ZControlId = 0
        '
        'SwLabel1
        '
        Me.SwLabel1.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel1.Location = New System.Drawing.Point(86, 8)
        Me.SwLabel1.Name = "SwLabel1"
        Me.SwLabel1.Size = New System.Drawing.Size(339, 24)
        Me.SwLabel1.TabIndex = 8
        Me.SwLabel1.Text = "Please type in the check number into the field."
        Me.SwLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel1.ZControlId = 0
        '
        'CaptureCheckPayment
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 17)
        Me.ClientSize = New System.Drawing.Size(442, 111)
        Me.Controls.Add(Me.SwLabel1)
        Me.Controls.Add(Me.txtCheckNumber)
        Me.Controls.Add(Me.SwLabel26)
        Me.KeyPreview = True
        Me.Name = "CaptureCheckPayment"
        Me.Text = "Check Number"
        Me.Controls.SetChildIndex(Me.pnlStandard, 0)
        Me.Controls.SetChildIndex(Me.SwLabel26, 0)
        Me.Controls.SetChildIndex(Me.txtCheckNumber, 0)
        Me.Controls.SetChildIndex(Me.SwLabel1, 0)
        Me.pnlStandard.ResumeLayout(False)
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
