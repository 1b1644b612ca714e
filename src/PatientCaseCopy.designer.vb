<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PatientCaseCopy
    Inherits melralin.solutions.swfrmStandard.swfrmStandard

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
        Me.pbCopy = New Melralin.Solutions.swWindowControls.swButtonGeneric
        Me.lvCases = New Melralin.Solutions.swWindowControls.swListView
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.pnlStandard.SuspendLayout()
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlStandard
        '
        Me.pnlStandard.Controls.Add(Me.pbCopy)
        Me.pnlStandard.Size = New System.Drawing.Size(80, 239)
        Me.pnlStandard.Controls.SetChildIndex(Me.swButtonClose, 0)
        Me.pnlStandard.Controls.SetChildIndex(Me.pbCopy, 0)
        '
        'pbCopy
        '
        Me.pbCopy.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.pbCopy.Location = New System.Drawing.Point(8, 95)
        Me.pbCopy.Name = "pbCopy"
        Me.pbCopy.Size = New System.Drawing.Size(64, 64)
        Me.pbCopy.TabIndex = 2
        Me.pbCopy.Text = "Copy"
        Me.pbCopy.ZControlId = 0
        '
        'lvCases
        '
        Me.lvCases.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvCases.FullRowSelect = True
        Me.lvCases.GridLines = True
        Me.lvCases.HideSelection = False
        Me.lvCases.Location = New System.Drawing.Point(86, 8)
        Me.lvCases.MultiSelect = False
        Me.lvCases.Name = "lvCases"
        Me.lvCases.Size = New System.Drawing.Size(592, 224)
        Me.lvCases.TabIndex = 6
        Me.lvCases.UseCompatibleStateImageBehavior = False
        Me.lvCases.View = System.Windows.Forms.View.Details
        Me.lvCases.ZAllowDelete = False
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "caseid"
        Me.ColumnHeader3.Width = 0
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Case"
        Me.ColumnHeader1.Width = 479
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Status"
        Me.ColumnHeader2.Width = 83
        '
        'PatientCaseCopy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 239)
        Me.Controls.Add(Me.lvCases)
        Me.Name = "PatientCaseCopy"
        Me.Text = "PatientCaseCopy"
        Me.ZScreenId = 218
        Me.Controls.SetChildIndex(Me.pnlStandard, 0)
        Me.Controls.SetChildIndex(Me.lvCases, 0)
        Me.pnlStandard.ResumeLayout(False)
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pbCopy As Melralin.Solutions.swWindowControls.swButtonGeneric
    Friend WithEvents lvCases As Melralin.Solutions.swWindowControls.swListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
End Class
