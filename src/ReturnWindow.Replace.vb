Partial Public Class ReturnWindow

    ''' <summary>The card replies are cut with Replace(x, vbCrLf, ""): see ReplaceLineEnds.</summary>
    Private Shared Function Replace(ByVal sText As String, ByVal sFind As String, ByVal sReplacement As String) As String
        Return Global.melralin.solutions.globals.swglobals.ReplaceLineEnds(sText, sFind, sReplacement)
    End Function

End Class
