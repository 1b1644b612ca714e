<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class TransactionMessage
    Inherits melralin.solutions.swfrmStandard.swfrmStandard

    'Form/Banner (DO NOT CHANGE)
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub


    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lbMessage = New swWindowControls.swLabel()
        Me.pbButtonA = New melralin.solutions.swWindowControls.swButtonGeneric()
        Me.pbButtonB = New melralin.solutions.swWindowControls.swButtonGeneric()
        Me.pnlStandard.SuspendLayout()
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlStandard
        '
        Me.pnlStandard.Size = New System.Drawing.Size(80, 251)
        '
        'swButtonClose
        '
        Me.swButtonClose.Enabled = False
        '
        'lbMessage
        '
        Me.lbMessage.BackColor = System.Drawing.Color.Transparent
        Me.lbMessage.Location = New System.Drawing.Point(90, 9)
        Me.lbMessage.Name = "lbMessage"
        Me.lbMessage.Size = New System.Drawing.Size(579, 81)
        Me.lbMessage.TabIndex = 9
        Me.lbMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbMessage.ZControlId = 0
        '
        'pbButtonA
        '
        Me.pbButtonA.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.pbButtonA.Location = New System.Drawing.Point(218, 107)
        Me.pbButtonA.Name = "pbButtonA"
        Me.pbButtonA.Size = New System.Drawing.Size(306, 64)
        Me.pbButtonA.TabIndex = 10
        Me.pbButtonA.ZControlId = 0
        '
        'pbButtonB
        '
        Me.pbButtonB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.pbButtonB.Location = New System.Drawing.Point(218, 178)
        Me.pbButtonB.Name = "pbButtonB"
        Me.pbButtonB.Size = New System.Drawing.Size(306, 64)
        Me.pbButtonB.TabIndex = 11
        Me.pbButtonB.ZControlId = 0
        '
        'TransactionMessage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(681, 251)
        Me.ControlBox = False
        Me.Controls.Add(Me.pbButtonB)
        Me.Controls.Add(Me.pbButtonA)
        Me.Controls.Add(Me.lbMessage)
        Me.Name = "TransactionMessage"
        Me.Text = "TransactionMessage"
        Me.Controls.SetChildIndex(Me.lbMessage, 0)
        Me.Controls.SetChildIndex(Me.pbButtonA, 0)
        Me.Controls.SetChildIndex(Me.pnlStandard, 0)
        Me.Controls.SetChildIndex(Me.pbButtonB, 0)
        Me.pnlStandard.ResumeLayout(False)
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lbMessage As swWindowControls.swLabel

    Friend WithEvents pbButtonA As melralin.solutions.swWindowControls.swButtonGeneric
    Friend WithEvents pbButtonB As melralin.solutions.swWindowControls.swButtonGeneric

End Class
