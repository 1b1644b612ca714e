' Stand-in for the VSPDFViewer ActiveX control (no COM here): a plain managed control with the same
' names that holds the file it is handed, shows its pages (drawn by poppler's pdftoppm when that is
' installed) and writes the file back on Save. No activation code is checked.
Imports System.ComponentModel
Imports System.IO

Namespace VSPDFViewerX
    Public Enum TxVSPDFSaveMode
        TWO_PAGER
    End Enum
End Namespace

Namespace AxVSPDFViewerX

    Public Class AxVSPDFViewer
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly pnlPages As New Panel With {.Dock = DockStyle.Fill, .AutoScroll = True, .BackColor = Color.Gray}
        Private ReadOnly pbPages As New PictureBox With {.SizeMode = PictureBoxSizeMode.AutoSize}
        Private aBytes As Byte()

        Public Property OcxState As AxHost.State

        Public Sub New()
            pnlPages.Controls.Add(pbPages)
            Controls.Add(pnlPages)
        End Sub

        Public Sub setActivationCode(ByVal sCode As String, ByVal sEmail As String)
        End Sub

        ''' <summary>Reads the whole file (it is not kept open) and shows its pages.</summary>
        Public Sub Load(ByVal sFile As String, ByVal oPassword As Object)
            aBytes = File.ReadAllBytes(sFile)
            SetImage(RenderPages(aBytes, Math.Max(100, Width - 25)))
        End Sub

        Public Sub Save(ByVal sFile As String, ByVal nMode As VSPDFViewerX.TxVSPDFSaveMode)
            File.WriteAllBytes(sFile, aBytes)
        End Sub

        Public Sub Clear()
            aBytes = Nothing
            SetImage(Nothing)
        End Sub

        Public Sub scroll(ByVal dx As Integer, ByVal dy As Integer)
            Dim p As Point = pnlPages.AutoScrollPosition
            pnlPages.AutoScrollPosition = New Point(-p.X + dx, -p.Y + dy)
        End Sub

        Private Sub SetImage(ByVal img As Image)
            If pbPages.Image IsNot Nothing Then pbPages.Image.Dispose()
            pbPages.Image = img
        End Sub

        ''' <summary>The pages one under another, nWidth pixels wide; Nothing when pdftoppm is missing or fails.</summary>
        Private Shared Function RenderPages(ByVal aPdf As Byte(), ByVal nWidth As Integer) As Image
            Dim sDir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
            Dim sFile As String = Path.Combine(sDir, "in.pdf")
            Directory.CreateDirectory(sDir)
            Try
                File.WriteAllBytes(sFile, aPdf)
                Dim psi As New ProcessStartInfo("pdftoppm", "-png -scale-to-x " & nWidth & " -scale-to-y -1 """ & sFile & """ """ & Path.Combine(sDir, "p") & """") With {.UseShellExecute = False, .CreateNoWindow = True}
                Using p As Process = Process.Start(psi)
                    p.WaitForExit()
                End Using
                Dim aPages As List(Of Image) = Directory.GetFiles(sDir, "*.png").OrderBy(Function(s) s.Length).ThenBy(Function(s) s).Select(Function(s) Image.FromStream(New MemoryStream(File.ReadAllBytes(s)))).ToList()
                If aPages.Count = 0 Then Return Nothing
                Dim bmp As New Bitmap(aPages.Max(Function(i) i.Width), aPages.Sum(Function(i) i.Height + 8))
                Using g As Graphics = Graphics.FromImage(bmp)
                    g.Clear(Color.Gray)
                    Dim y As Integer = 0
                    For Each i As Image In aPages
                        g.DrawImage(i, 0, y, i.Width, i.Height)
                        y += i.Height + 8
                        i.Dispose()
                    Next
                End Using
                Return bmp
            Catch ex As ComponentModel.Win32Exception
                Return Nothing
            Finally
                Directory.Delete(sDir, True)
            End Try
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
