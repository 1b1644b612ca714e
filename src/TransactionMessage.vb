' Shows a message with two caller-captioned buttons. Clicking either button closes the form and
' then raises OptionA or OptionB, so a listener learns which choice was made.
Partial Public Class TransactionMessage

#Region "Declarations"
    Private clickedA As Boolean


    Public Event OptionA()
    Public Event OptionB()

#End Region

    Sub New(ByVal message As String, ByVal buttonA As String, ByVal buttonB As String)
        MyBase.New()
        InitializeComponent()
        Me.lbMessage.Text = message
        Me.pbButtonA.Text = buttonA
        Me.pbButtonB.Text = buttonB
    End Sub

#Region "Form_Events"
    Private Sub TransactionMessage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

#End Region

#Region "Button_Events"
    Private Sub pbButtonA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbButtonA.Click
        ' Close runs before the event is raised, so OptionA handlers run after the form has
        ' started closing.
        Me.Close()
        RaiseEvent OptionA()
    End Sub

    Private Sub pbButtonB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbButtonB.Click
        Me.Close()
        RaiseEvent OptionB()
    End Sub
#End Region

End Class
