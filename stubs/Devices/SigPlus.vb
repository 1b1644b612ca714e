' Stand-in for the Topaz SigPlus signature-pad ActiveX control (no pad and no COM here): a plain
' managed control with the same names. It is a pad without a screen (TabletModelNumber 0). While the
' pad is open (TabletState 1) a signature drawn on it with the mouse raises PenDown/PenUp and gives
' the point count, SigString and a bitmap. The pad's LCD and keypad calls do nothing.
Imports System.ComponentModel
Imports System.IO

Namespace AxSIGPLUSLib

    Public Class AxSigPlus
        Inherits Control
        Implements ISupportInitialize

        Public Event PenDown As EventHandler
        Public Event PenUp As EventHandler

        Public Property OcxState As AxHost.State
        Public TabletState, SigCompressionMode, LCDCaptureMode As Integer
        Public TabletXStart, TabletXStop, TabletYStart, TabletYStop, TabletLogicalXSize, TabletLogicalYSize As Integer
        Public ImageFileFormat, ImageXSize, ImageYSize, JustifyX, JustifyY, JustifyMode As Integer
        Public ImagePenWidth As Integer = 1

        Private ReadOnly aStrokes As New List(Of List(Of Point))
        Private bDrawing As Boolean
        Private aBitmap As Byte()

        Public Sub New()
            BackColor = Color.White
            DoubleBuffered = True
        End Sub

        Public ReadOnly Property TabletModelNumber As Integer
            Get
                Return 0
            End Get
        End Property

        Public Function GetLCDSize() As Integer
            Return 0
        End Function

        Public Function NumberOfTabletPoints() As Integer
            Return aStrokes.Sum(Function(s) s.Count)
        End Function

        ''' <summary>The signature as text: strokes split by ";", points "x,y" split by spaces.</summary>
        Public ReadOnly Property SigString As String
            Get
                ' This is plain text with one "x,y" per point, and SigCompressionMode is never
                ' read. SigPlus gives its own encoded signature string, so text kept from the real
                ' control will not match what this returns.
                Return String.Join(";", aStrokes.Select(Function(s) String.Join(" ", s.Select(Function(p) p.X & "," & p.Y))))
            End Get
        End Property

        Public Sub ClearTablet()
            aStrokes.Clear()
            Invalidate()
        End Sub

        ''' <summary>0 clears the ink inside the signing window (all of it here); 1, outside it, finds none.</summary>
        Public Sub ClearSigWindow(ByVal nInside As Integer)
            If nInside = 0 Then ClearTablet()
        End Sub

        Public Sub SetEventEnableMask(ByVal nMask As Integer)
        End Sub

        Public Sub SetSigWindow(ByVal nCoords As Integer, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer)
        End Sub

        Public Sub SetAntiAliasParameters(ByVal a As Integer, ByVal b As Integer, ByVal c As Integer)
        End Sub

        Public Sub LCDRefresh(ByVal nMode As Integer, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer)
        End Sub

        Public Sub LCDWriteBitmap(ByVal nDest As Integer, ByVal nMode As Integer, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer, ByVal hBitmap As Integer)
        End Sub

        Public Sub LCDWriteString(ByVal nDest As Integer, ByVal nMode As Integer, ByVal x As Integer, ByVal y As Integer, ByVal a As Integer, ByVal b As Integer, ByVal c As Integer, ByVal sText As String)
        End Sub

        Public Sub LCDSetFont(ByVal a As Integer, ByVal b As Integer, ByVal c As Integer, ByVal d As Integer, ByVal e As Integer, ByVal f As Integer, ByVal sFace As String)
        End Sub

        Public Sub LCDSetWindow(ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer)
        End Sub

        Public Sub KeyPadAddHotSpot(ByVal nKey As Integer, ByVal nCoords As Integer, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer)
        End Sub

        Public Function KeyPadQueryHotSpot(ByVal nKey As Integer) As Integer
            Return 0
        End Function

        Public Sub KeyPadClearHotSpotList()
        End Sub

        ''' <summary>Draws the signature, fitted, into an ImageXSize x ImageYSize bitmap held as BMP bytes.</summary>
        Public Sub BitMapBufferWrite()
            ' ImageFileFormat and the Justify fields are not read, so the buffer is always BMP and
            ' the ink is always scaled to fit and centred. SigPlus uses ImageFileFormat to choose
            ' the image format and JustifyMode to place the ink.
            Dim w As Integer = If(ImageXSize > 0, ImageXSize, Width), h As Integer = If(ImageYSize > 0, ImageYSize, Height)
            Using bmp As New Bitmap(w, h), g As Graphics = Graphics.FromImage(bmp), ms As New MemoryStream
                g.Clear(Color.White)
                Dim aAll As List(Of Point) = aStrokes.SelectMany(Function(s) s).ToList()
                If aAll.Count > 0 Then
                    Dim r As Rectangle = Rectangle.FromLTRB(aAll.Min(Function(p) p.X), aAll.Min(Function(p) p.Y), aAll.Max(Function(p) p.X) + 1, aAll.Max(Function(p) p.Y) + 1)
                    Dim k As Single = Math.Min((w - 2 * ImagePenWidth) / r.Width, (h - 2 * ImagePenWidth) / r.Height)
                    g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                    g.TranslateTransform((w - r.Width * k) / 2, (h - r.Height * k) / 2)
                    g.ScaleTransform(k, k)
                    g.TranslateTransform(-r.X, -r.Y)
                    Using pen As New Pen(Color.Black, ImagePenWidth / k) With {.StartCap = Drawing2D.LineCap.Round, .EndCap = Drawing2D.LineCap.Round, .LineJoin = Drawing2D.LineJoin.Round}
                        DrawStrokes(g, pen)
                    End Using
                End If
                bmp.Save(ms, Imaging.ImageFormat.Bmp)
                aBitmap = ms.ToArray()
            End Using
        End Sub

        Public Function BitMapBufferSize() As Integer
            Return If(aBitmap Is Nothing, 0, aBitmap.Length)
        End Function

        Public Function GetBitmapBufferBytes() As Byte()
            Return aBitmap
        End Function

        Public Sub BitMapBufferClose()
            aBitmap = Nothing
        End Sub

        Private Sub DrawStrokes(ByVal g As Graphics, ByVal pen As Pen)
            For Each s As List(Of Point) In aStrokes
                If s.Count > 1 Then g.DrawLines(pen, s.ToArray()) Else g.DrawLine(pen, s(0), s(0) + New Size(1, 0))
            Next
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If TabletState <> 1 OrElse e.Button <> MouseButtons.Left Then Return
            bDrawing = True
            aStrokes.Add(New List(Of Point) From {e.Location})
            RaiseEvent PenDown(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If Not bDrawing Then Return
            aStrokes(aStrokes.Count - 1).Add(e.Location)
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If Not bDrawing Then Return
            bDrawing = False
            Invalidate()
            RaiseEvent PenUp(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            Using pen As New Pen(Color.Black, 2)
                DrawStrokes(e.Graphics, pen)
            End Using
            e.Graphics.DrawRectangle(Pens.Gray, 0, 0, Width - 1, Height - 1)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
