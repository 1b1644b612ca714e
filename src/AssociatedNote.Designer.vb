<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AssociatedNote
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.txtDescription = New Melralin.Solutions.swWindowControls.swTextBox
		Me.pnlStandard.SuspendLayout()
		CType(Me.myDataset, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'pnlStandard
		'
		Me.pnlStandard.Size = New System.Drawing.Size(80, 448)
		'
		'txtDescription
		'
		Me.txtDescription.BackColor = System.Drawing.Color.PapayaWhip
		Me.txtDescription.Location = New System.Drawing.Point(96, 8)
		Me.txtDescription.MaxLength = 6400
		Me.txtDescription.Multiline = True
		Me.txtDescription.Name = "txtDescription"
		Me.txtDescription.ReadOnly = True
		Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtDescription.Size = New System.Drawing.Size(480, 429)
		Me.txtDescription.TabIndex = 6
		Me.txtDescription.Z_Val_FieldReference = Nothing
		Me.txtDescription.Z_Val_MaskEdit = ""
		Me.txtDescription.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.Undefined
		Me.txtDescription.Z_Val_Required = False
		Me.txtDescription.Z_Val_ShowErrorIcon = False
		Me.txtDescription.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
		Me.txtDescription.Z_Val_ValidText = Nothing
		Me.txtDescription.ZColumnName = ""
		Me.txtDescription.ZControlId = 0
		Me.txtDescription.ZDataType = Nothing
		Me.txtDescription.ZIsKey = False
		Me.txtDescription.ZNotesMiscKey = False
		Me.txtDescription.ZScreenPartId = 0
		Me.txtDescription.ZTableName = Nothing
		'
		'AssociatedNote
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(588, 448)
		Me.Controls.Add(Me.txtDescription)
		Me.Name = "AssociatedNote"
		Me.Text = "Associated Narrative"
		Me.Controls.SetChildIndex(Me.pnlStandard, 0)
		Me.Controls.SetChildIndex(Me.txtDescription, 0)
		Me.pnlStandard.ResumeLayout(False)
		CType(Me.myDataset, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents txtDescription As Melralin.Solutions.swWindowControls.swTextBox
#End Region


End Class
