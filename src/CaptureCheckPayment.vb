''' <summary>
''' Form that hands the check number typed into it to listeners by raising GetCheckNumber as it
''' begins closing.
''' </summary>
Public Class CaptureCheckPayment
    Inherits Melralin.Solutions.swfrmStandard.swfrmStandard

    Public Event GetCheckNumber(ByVal psCheckNumber As String)

    Private Sub CaptureCheckPayment_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Fires however the form is closed, so listeners can receive an empty string.
        RaiseEvent GetCheckNumber(Me.txtCheckNumber.Text)
    End Sub

End Class
