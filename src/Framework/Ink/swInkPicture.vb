Imports melralin.solutions.swWindowControls

Namespace Global.melralin.solutions.inkcontrols

    ''' <summary>
    ''' Ink picture bound by ZColumnName: the column holds the ink (strokes) drawn over the picture.
    ''' Forms that attach an overlay (_inkOverlay) collect the strokes there instead.
    ''' </summary>
    Public Class swInkPicture
        Inherits Microsoft.Ink.InkPicture
        Implements IswBound

        ''' <summary>
        ''' When set, CurrentInk, ZShow, ZState and ZRead all work on this overlay's Ink instead of
        ''' the picture's own.
        ''' </summary>
        Public _inkOverlay As Microsoft.Ink.InkOverlay

        Public Property ZTableName As String
        Public Property ZColumnName As String
        Public Property ZControlId As Integer

        Private Function CurrentInk() As Microsoft.Ink.Ink
            ' Falls back to the picture's own Ink when there is no overlay or the overlay has no
            ' Ink.
            If _inkOverlay IsNot Nothing AndAlso _inkOverlay.Ink IsNot Nothing Then Return _inkOverlay.Ink
            Return Ink
        End Function

        Private Function ZBoundColumn(ByVal sFormTable As String) As String Implements IswBound.ZBoundColumn
            Return BoundColumn(ZColumnName, ZTableName, sFormTable)
        End Function

        Private Sub ZShow(ByVal v As Object) Implements IswBound.ZShow
            Dim newInk As New Microsoft.Ink.Ink
            ' Only a non-empty byte array is loaded; DBNull, an empty array or any other value
            ' gives empty ink.
            If TypeOf v Is Byte() AndAlso CType(v, Byte()).Length > 0 Then newInk.Load(CType(v, Byte()))
            If _inkOverlay IsNot Nothing Then
                _inkOverlay.Ink = newInk
            Else
                ' The Ink is replaced only while collection is switched off, and the previous
                ' InkEnabled setting is then restored.
                Dim bEnabled As Boolean = InkEnabled
                InkEnabled = False
                Ink = newInk
                InkEnabled = bEnabled
            End If
            Invalidate()
        End Sub

        Private Function ZState() As String Implements IswBound.ZState
            Dim ink As Microsoft.Ink.Ink = CurrentInk()
            ' No strokes give ""; otherwise the state is the saved ink bytes as Base64 text.
            If ink Is Nothing OrElse ink.Strokes.Count = 0 Then Return ""
            Return Convert.ToBase64String(ink.Save())
        End Function

        Private Function ZRead(ByVal t As Type) As Object Implements IswBound.ZRead
            Dim ink As Microsoft.Ink.Ink = CurrentInk()
            ' No strokes give DBNull, so an empty drawing is stored as NULL; the requested type t
            ' is not used.
            If ink Is Nothing OrElse ink.Strokes.Count = 0 Then Return DBNull.Value
            Return ink.Save()
        End Function

    End Class

End Namespace
