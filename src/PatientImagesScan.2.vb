Partial Public Class PatientImagesScan

    ''' <summary>
    ''' Opens a document in the desktop's viewer for its type. Mono cannot shell-open a document, so
    ''' the desktop's opener (xdg-open) is handed the path with forward slashes.
    ''' </summary>
    Friend Shared Sub OpenWithViewer(ByVal sFile As String)
        Process.Start(New ProcessStartInfo("xdg-open", """" & sFile.Replace("\", "/") & """") With {.UseShellExecute = False})
    End Sub

End Class
