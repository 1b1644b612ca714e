' Stand-in for the Tablet PC ink library (Microsoft.Ink) and the Leszynski ink toolbar, which have no
' package here. Ink is drawn with the mouse as strokes, painted on the control, and saved and loaded
' as bytes (this stand-in's own format, not ISF). The toolbar switches pen, highlighter and eraser.
Imports System.ComponentModel
Imports System.IO
Imports Microsoft.Ink

Namespace Microsoft.Ink

    Public Enum PenTip
        Ball
        Rectangle
    End Enum

    Public Enum RasterOperation
        MaskPen = 9
        CopyPen = 13
    End Enum

    Public Enum InkOverlayEditingMode
        Ink
        Delete
        [Select]
    End Enum

    ''' <summary>Widths and heights are in ink units of 0.01 mm, as in the original.</summary>
    Public Class DrawingAttributes
        Public Property AntiAliased As Boolean = True
        Public Property Color As Color = Drawing.Color.Black
        ''' <summary>
        ''' FitToCurve and IgnorePressure are stored here but never read when painting, so strokes
        ''' are always drawn as straight segments; the library smooths a stroke into curves when
        ''' FitToCurve is set.
        ''' </summary>
        Public Property FitToCurve As Boolean
        Public Property Height As Single = 1
        Public Property IgnorePressure As Boolean
        Public Property PenTip As PenTip = PenTip.Ball
        ''' <summary>
        ''' RasterOperation is only saved and loaded: painting always draws with an alpha of 255
        ''' minus Transparency. So a MaskPen highlighter shows as a translucent overlay here rather
        ''' than with the library's mask blending.
        ''' </summary>
        Public Property RasterOperation As RasterOperation = RasterOperation.CopyPen
        Public Property Transparency As Byte
        Public Property Width As Single = 53

        Public Function Clone() As DrawingAttributes
            Return CType(MemberwiseClone(), DrawingAttributes)
        End Function
    End Class

    Public Class Stroke
        ''' <summary>
        ''' Points are kept in control pixels as the mouse reports them, whereas the library keeps
        ''' stroke points in ink-space units of 0.01 mm.
        ''' </summary>
        Friend ReadOnly Points As New List(Of Point)
        Friend Attributes As DrawingAttributes
    End Class

    Public Class Strokes
        Inherits List(Of Stroke)
    End Class

    Public Class Ink
        Public ReadOnly Property Strokes As New Strokes

        Public Sub DeleteStrokes()
            Strokes.Clear()
        End Sub

        Public Function Save() As Byte()
            Using ms As New MemoryStream, w As New BinaryWriter(ms)
                w.Write(Strokes.Count)
                For Each s As Stroke In Strokes
                    Dim a As DrawingAttributes = s.Attributes
                    w.Write(a.Color.ToArgb()) : w.Write(a.Width) : w.Write(a.Height) : w.Write(CInt(a.PenTip)) : w.Write(a.Transparency) : w.Write(CInt(a.RasterOperation))
                    w.Write(s.Points.Count)
                    For Each p As Point In s.Points
                        w.Write(p.X) : w.Write(p.Y)
                    Next
                Next
                w.Flush()
                Return ms.ToArray()
            End Using
        End Function

        ''' <summary>Replaces the strokes with those of bytes written by Save.</summary>
        Public Sub Load(ByVal data As Byte())
            Strokes.Clear()
            Using r As New BinaryReader(New MemoryStream(data))
                For i As Integer = 1 To r.ReadInt32()
                    Dim s As New Stroke With {.Attributes = New DrawingAttributes With {.Color = Color.FromArgb(r.ReadInt32()), .Width = r.ReadSingle(), .Height = r.ReadSingle(), .PenTip = CType(r.ReadInt32(), PenTip), .Transparency = r.ReadByte(), .RasterOperation = CType(r.ReadInt32(), RasterOperation)}}
                    For j As Integer = 1 To r.ReadInt32()
                        s.Points.Add(New Point(r.ReadInt32(), r.ReadInt32()))
                    Next
                    Strokes.Add(s)
                Next
            End Using
        End Sub
    End Class

    ''' <summary>Collects the mouse strokes made on a control into an Ink and paints them.</summary>
    Friend Class Collector
        Private ReadOnly ctl As Control
        Private oInk As Ink
        Private oStroke As Stroke
        Private bErasing As Boolean
        Public Enabled As Boolean
        Public Attributes As New DrawingAttributes
        Public Mode As InkOverlayEditingMode

        Public Sub New(ByVal c As Control, ByVal i As Ink)
            ctl = c
            oInk = i
            AddHandler ctl.MouseDown, AddressOf MouseDown
            AddHandler ctl.MouseMove, AddressOf MouseMove
            AddHandler ctl.MouseUp, AddressOf MouseUp
            AddHandler ctl.Paint, AddressOf Paint
        End Sub

        Public Property Ink As Ink
            Get
                Return oInk
            End Get
            Set(ByVal value As Ink)
                oInk = value
                ctl.Invalidate()
            End Set
        End Property

        Private Sub MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
            If Not Enabled OrElse e.Button <> MouseButtons.Left Then Return
            If Mode = InkOverlayEditingMode.Ink Then
                oStroke = New Stroke With {.Attributes = Attributes.Clone()}
                oStroke.Points.Add(e.Location)
                oInk.Strokes.Add(oStroke)
            ElseIf Mode = InkOverlayEditingMode.Delete Then
                bErasing = True
                MouseMove(sender, e)
            End If
            ctl.Invalidate()
        End Sub

        Private Sub MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
            If oStroke IsNot Nothing Then
                oStroke.Points.Add(e.Location)
            ElseIf bErasing Then
                oInk.Strokes.RemoveAll(Function(s) Enumerable.Range(0, s.Points.Count).Any(Function(i) Distance(e.Location, s.Points(Math.Max(0, i - 1)), s.Points(i)) <= PenSize(s.Attributes) / 2 + 4))
            Else
                Return
            End If
            ctl.Invalidate()
        End Sub

        Private Sub MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
            oStroke = Nothing
            bErasing = False
        End Sub

        ''' <summary>From p to the segment a-b, in pixels.</summary>
        Private Shared Function Distance(ByVal p As Point, ByVal a As Point, ByVal b As Point) As Double
            Dim dx As Double = b.X - a.X, dy As Double = b.Y - a.Y
            Dim t As Double = If(dx = 0 AndAlso dy = 0, 0, Math.Max(0, Math.Min(1, ((p.X - a.X) * dx + (p.Y - a.Y) * dy) / (dx * dx + dy * dy))))
            Return Math.Sqrt((a.X + t * dx - p.X) ^ 2 + (a.Y + t * dy - p.Y) ^ 2)
        End Function

        ''' <summary>Pixels at 96 dpi; a rectangle (highlighter) tip draws as tall as it is.</summary>
        Private Shared Function PenSize(ByVal a As DrawingAttributes) As Single
            ' A rectangle tip is drawn as a line as thick as its larger side, whereas the library
            ' draws a Width by Height rectangle tip; for the toolbar's highlighter, 600 * 96 /
            ' 2540 gives about 22.7 pixels.
            Return Math.Max(1, If(a.PenTip = PenTip.Rectangle, Math.Max(a.Width, a.Height), a.Width) * 96 / 2540)
        End Function

        Private Sub Paint(ByVal sender As Object, ByVal e As PaintEventArgs)
            Dim pic As InkPicture = TryCast(ctl, InkPicture)
            If pic IsNot Nothing AndAlso pic.Ink Is oInk AndAlso pic.oInput IsNot Me Then Return
            For Each s As Stroke In oInk.Strokes
                Dim a As DrawingAttributes = s.Attributes
                e.Graphics.SmoothingMode = If(a.AntiAliased, Drawing2D.SmoothingMode.AntiAlias, Drawing2D.SmoothingMode.None)
                Dim cap As Drawing2D.LineCap = If(a.PenTip = PenTip.Ball, Drawing2D.LineCap.Round, Drawing2D.LineCap.Flat)
                Using pen As New Pen(Color.FromArgb(255 - a.Transparency, a.Color), PenSize(a)) With {.StartCap = cap, .EndCap = cap, .LineJoin = Drawing2D.LineJoin.Round}
                    If s.Points.Count > 1 Then e.Graphics.DrawLines(pen, s.Points.ToArray()) Else e.Graphics.DrawLine(pen, s.Points(0), s.Points(0) + New Size(1, 0))
                End Using
            Next
        End Sub
    End Class

    ''' <summary>Collects ink on the control whose handle it is given (an InkPicture's own Ink by default).</summary>
    Public Class InkOverlay
        ''' <summary>
        ''' No Stroke or other collection events are raised here, unlike the library's InkOverlay.
        ''' </summary>
        Private ReadOnly oInput As Collector

        Public Sub New(ByVal handle As IntPtr)
            Dim c As Control = Control.FromHandle(handle)
            Dim pic As InkPicture = TryCast(c, InkPicture)
            ' On an InkPicture's handle the overlay shares the picture's own Ink here, whereas the
            ' library's InkOverlay starts with its own new, empty Ink.
            oInput = New Collector(c, If(pic Is Nothing, New Ink, pic.Ink))
        End Sub

        Public Property Ink As Ink
            Get
                Return oInput.Ink
            End Get
            Set(ByVal value As Ink)
                oInput.Ink = value
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return oInput.Enabled
            End Get
            Set(ByVal value As Boolean)
                oInput.Enabled = value
            End Set
        End Property

        Public Property DefaultDrawingAttributes As DrawingAttributes
            Get
                Return oInput.Attributes
            End Get
            Set(ByVal value As DrawingAttributes)
                oInput.Attributes = value
            End Set
        End Property

        Public Property EditingMode As InkOverlayEditingMode
            Get
                Return oInput.Mode
            End Get
            Set(ByVal value As InkOverlayEditingMode)
                oInput.Mode = value
            End Set
        End Property
    End Class

    Public Class InkPicture
        Inherits PictureBox
        Implements ISupportInitialize

        Friend ReadOnly oInput As Collector
        Public Property MarginX As Integer
        Public Property MarginY As Integer

        Public Sub New()
            oInput = New Collector(Me, New Ink) With {.Enabled = True}
        End Sub

        Public Property InkEnabled As Boolean
            Get
                Return oInput.Enabled
            End Get
            Set(ByVal value As Boolean)
                oInput.Enabled = value
            End Set
        End Property

        Public Property Ink As Ink
            Get
                Return oInput.Ink
            End Get
            Set(ByVal value As Ink)
                oInput.Ink = value
            End Set
        End Property

        Public Property DefaultDrawingAttributes As DrawingAttributes
            Get
                Return oInput.Attributes
            End Get
            Set(ByVal value As DrawingAttributes)
                oInput.Attributes = value
            End Set
        End Property

        Public Property EditingMode As InkOverlayEditingMode
            Get
                Return oInput.Mode
            End Get
            Set(ByVal value As InkOverlayEditingMode)
                oInput.Mode = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

Namespace Leszynski.Ink

    ''' <summary>Buttons by image index: 0 pen, 1 highlighter, 3 eraser, 4 lasso (selects nothing here).
    ''' It inks through InkOverlayBinding when set, else through InkPictureBinding.</summary>
    Public Class InkToolBar
        Inherits ToolBar

        Public Property DefaultPenSettings As New DrawingAttributes With {.Color = Color.Blue, .Width = 60, .Height = 60}
        Public Property DefaultHighlighterSettings As New DrawingAttributes With {.Color = Color.Yellow, .PenTip = PenTip.Rectangle, .RasterOperation = RasterOperation.MaskPen, .Transparency = 178, .Width = 100, .Height = 600}
        Public Property InkPictureBinding As InkPicture
        Public Property InkOverlayBinding As InkOverlay

        Public Sub New()
            ImageList = New ImageList With {.ImageSize = New Size(16, 16)}
            For i As Integer = 0 To 4
                Dim bmp As New Bitmap(16, 16)
                Using g As Graphics = Graphics.FromImage(bmp)
                    Select Case i
                        Case 0 : g.DrawLine(New Pen(Color.Blue, 2), 2, 14, 14, 2)
                        Case 1 : g.FillRectangle(Brushes.Yellow, 2, 5, 12, 6)
                        Case 3 : g.FillRectangle(Brushes.Pink, 3, 4, 10, 8) : g.DrawRectangle(Pens.Gray, 3, 4, 10, 8)
                        Case 4 : g.DrawEllipse(New Pen(Color.Black) With {.DashStyle = Drawing2D.DashStyle.Dash}, 2, 3, 12, 10)
                    End Select
                End Using
                ImageList.Images.Add(bmp)
            Next
        End Sub

        ''' <summary>The pen's attributes (the code recolours the pen through them).</summary>
        Public ReadOnly Property InkDrawingAttributes As DrawingAttributes
            Get
                Return DefaultPenSettings
            End Get
        End Property

        ''' <summary>A toolbar given no buttons by its form gets pen, highlighter and eraser.</summary>
        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            If Buttons.Count = 0 Then
                Buttons.Add(New ToolBarButton With {.ImageIndex = 0, .ToolTipText = "Pen"})
                Buttons.Add(New ToolBarButton With {.ImageIndex = 1, .ToolTipText = "Highlighter"})
                Buttons.Add(New ToolBarButton With {.ImageIndex = 3, .ToolTipText = "Eraser"})
            End If
            MyBase.OnHandleCreated(e)
        End Sub

        Protected Overrides Sub OnButtonClick(ByVal e As ToolBarButtonClickEventArgs)
            Select Case e.Button.ImageIndex
                Case 0 : Apply(DefaultPenSettings, InkOverlayEditingMode.Ink)
                Case 1 : Apply(DefaultHighlighterSettings, InkOverlayEditingMode.Ink)
                Case 3 : Apply(Nothing, InkOverlayEditingMode.Delete)
                Case 4 : Apply(Nothing, InkOverlayEditingMode.Select)
            End Select
            MyBase.OnButtonClick(e)
        End Sub

        Private Sub Apply(ByVal da As DrawingAttributes, ByVal mode As InkOverlayEditingMode)
            If InkOverlayBinding IsNot Nothing Then
                If da IsNot Nothing Then InkOverlayBinding.DefaultDrawingAttributes = da
                InkOverlayBinding.EditingMode = mode
                InkOverlayBinding.Enabled = True
            ElseIf InkPictureBinding IsNot Nothing Then
                If da IsNot Nothing Then InkPictureBinding.DefaultDrawingAttributes = da
                InkPictureBinding.EditingMode = mode
                InkPictureBinding.InkEnabled = True
            End If
        End Sub
    End Class

End Namespace
