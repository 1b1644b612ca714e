Partial Public Class ScanCode
    Inherits melralin.solutions.swfrmStandard.swfrmStandard

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents SwLabel1 As swWindowControls.swLabel
    Friend WithEvents btnShowCode As melralin.solutions.swWindowControls.swButtonGeneric

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.SwLabel1 = New swWindowControls.swLabel()
        Me.btnShowCode = New melralin.solutions.swWindowControls.swButtonGeneric()
        Me.pnlStandard.SuspendLayout()
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlStandard
        '
        Me.pnlStandard.Controls.Add(Me.btnShowCode)
        Me.pnlStandard.Size = New System.Drawing.Size(80, 184)
        Me.pnlStandard.Controls.SetChildIndex(Me.swButtonClose, 0)
        Me.pnlStandard.Controls.SetChildIndex(Me.btnShowCode, 0)
        '
        'SwLabel1
        '
        Me.SwLabel1.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SwLabel1.Location = New System.Drawing.Point(120, 24)
        Me.SwLabel1.Name = "SwLabel1"
        Me.SwLabel1.Size = New System.Drawing.Size(272, 128)
        Me.SwLabel1.TabIndex = 6
        Me.SwLabel1.Text = "Ready To Scan"
        Me.SwLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnShowCode
        '
        Me.btnShowCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnShowCode.Location = New System.Drawing.Point(8, 98)
        Me.btnShowCode.Name = "btnShowCode"
        Me.btnShowCode.Size = New System.Drawing.Size(64, 64)
        Me.btnShowCode.TabIndex = 5
        Me.btnShowCode.Text = "Show Code"
        Me.btnShowCode.Visible = False
        '
        'ScanCode
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 17)
        Me.ClientSize = New System.Drawing.Size(442, 184)
        Me.Controls.Add(Me.SwLabel1)
        Me.KeyPreview = True
        Me.Name = "ScanCode"
        Me.Text = "ScanCode"
        Me.Controls.SetChildIndex(Me.pnlStandard, 0)
        Me.Controls.SetChildIndex(Me.SwLabel1, 0)
        Me.pnlStandard.ResumeLayout(False)
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
