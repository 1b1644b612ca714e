Imports melralin.solutions.swWindowControls

Namespace Global.melralin.solutions.swfrmStandard

    ''' <summary>
    ''' Base of every window: the button strip pnlStandard on the left with swButtonClose, the form's
    ''' data set myDataset, and LoadComplete, called once the window loads.
    ''' </summary>
    Public Class swfrmStandard
        Inherits System.Windows.Forms.Form

        Friend WithEvents pnlStandard As System.Windows.Forms.Panel
        Friend WithEvents swButtonClose As swButton
        Friend WithEvents myDataset As System.Data.DataSet

        Public Property ZScreenId As Integer
        Public Property ColorCheckedControls As Boolean

        Public Sub New()
            MyBase.New()
            InitializeComponent()
        End Sub

        Private Sub InitializeComponent()
            pnlStandard = New System.Windows.Forms.Panel
            swButtonClose = New swButton
            myDataset = New System.Data.DataSet("myDataset")
            pnlStandard.SuspendLayout()
            SuspendLayout()
            ' the font the windows were laid out in (AutoScaleDimensions 9x18)
            Font = New Font("Microsoft Sans Serif", 11.25!)
            swButtonClose.Location = New Point(8, 8)
            swButtonClose.Name = "swButtonClose"
            swButtonClose.Size = New Size(64, 64)
            swButtonClose.TabIndex = 1
            swButtonClose.Text = "Close"
            pnlStandard.Controls.Add(swButtonClose)
            pnlStandard.Dock = DockStyle.Left
            pnlStandard.Name = "pnlStandard"
            pnlStandard.Size = New Size(80, 300)
            pnlStandard.TabIndex = 0
            Controls.Add(pnlStandard)
            pnlStandard.ResumeLayout(False)
            ResumeLayout(False)
        End Sub

        ''' <summary>Called after the window has loaded (and, on save forms, bound its row).</summary>
        Public Overridable Function LoadComplete(ByVal bnew As Boolean) As Boolean
            ' The base does nothing and returns True.
            Return True
        End Function

        ''' <summary>
        ''' LoadComplete gets bnew = False from this base load.
        ''' </summary>
        Friend Overridable Sub LoadForm()
            LoadComplete(False)
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            ' Skipped in the designer. Colouring follows LoadForm so boxes checked during load get
            ' their colour, all before Load is raised.
            If Not DesignMode Then
                LoadForm()
                If ColorCheckedControls Then ColorChecked(Me)
            End If
            MyBase.OnLoad(e)
        End Sub

        Private Sub ColorChecked(ByVal parent As Control)
            ' Recurses into every child, so boxes inside panels, group boxes and tab pages are
            ' coloured too.
            For Each c As Control In parent.Controls
                If TypeOf c Is swCheckBox Then CType(c, swCheckBox).ShowColor()
                If TypeOf c Is swRadioButton Then CType(c, swRadioButton).ShowColor()
                ColorChecked(c)
            Next
        End Sub

        Private Sub swButtonClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles swButtonClose.Click
            Close()
        End Sub

    End Class

End Namespace
