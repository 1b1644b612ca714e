Partial Public Class PatientPayment
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave

    ''' <summary>
    ''' Strings.Replace for this form. The card replies are read with AppendLine and cut with
    ''' vbCrLf, but AppendLine ends a line with Environment.NewLine, a bare LF under Mono on Linux,
    ''' so either line end is taken out there.
    ''' </summary>
    Private Shared Function Replace(ByVal sText As String, ByVal sFind As String, ByVal sReplacement As String) As String
        If sFind = vbCrLf Then sText = Strings.Replace(sText, Environment.NewLine, sReplacement)
        Return Strings.Replace(sText, sFind, sReplacement)
    End Function

End Class
