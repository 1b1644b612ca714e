' Stand-in for VintaSoft TWAIN, the scanner library (no scanner and no package here). The device
' manager offers one device, which hands back one generated page image per scan. A page saves as PDF
' through PDFsharp (added to the file when it exists and PdfMultiPage is set) or as an image file by
' extension. No registration key is checked.
Imports System.IO
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports PdfSharp.Pdf.IO

Namespace Vintasoft.Twain

    Public Enum AcquireModalState
        None
        ImageAcquired
        MultipleTransfersCompleted
        AcquireError
        AcquireCanceled
    End Enum

    Public Enum DeviceState
        Closed
        Opened
    End Enum

    Public Enum PixelType
        BW
        Gray
        Palette
        RGB
    End Enum

    Public Enum TransferMode
        Native
    End Enum

    Public Enum PdfImageCompression
        None
        Lzw
        Jpeg
        CcittFax
        Auto
    End Enum

    Public Enum TiffCompression
        Auto
    End Enum

    Public Enum DebugLevel
        None
        High
    End Enum

    Public Class TwainException
        Inherits Exception
    End Class

    Public Class TwainDeviceException
        Inherits TwainException
    End Class

    Public Class TwainDeviceCapabilityException
        Inherits TwainException
    End Class

    Public Class TwainEnvironment
        Public Shared Property DebugLevel As DebugLevel

        Public Shared Sub Register(ByVal sName As String, ByVal sEmail As String, ByVal sKey As String)
        End Sub

        Public Shared Sub EnableDebugging(ByVal sLogFile As String)
        End Sub
    End Class

    Public Class Resolution
        Friend ReadOnly nX, nY As Single
        Public Sub New(ByVal x As Single, ByVal y As Single)
            nX = x
            nY = y
        End Sub
    End Class

    Public Class DeviceManager
        Implements IDisposable

        Public ReadOnly Property Devices As New DeviceCollection

        Public Sub Open()
        End Sub

        Public Sub Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class DeviceCollection
        Private ReadOnly aDevices As New List(Of Device) From {New Device}
        Public Property CurrentIndex As Integer

        Public ReadOnly Property Count As Integer
            Get
                Return aDevices.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal i As Integer) As Device
            Get
                Return aDevices(i)
            End Get
        End Property

        Public ReadOnly Property Current As Device
            Get
                Return aDevices(CurrentIndex)
            End Get
        End Property

        ''' <summary>The source picker: there is one device, and it is picked.</summary>
        Public Function [Select]() As Boolean
            CurrentIndex = 0
            Return True
        End Function
    End Class

    Public Class DeviceInfo
        Public ReadOnly Property ProductName As String = "Stand-in Scanner"
    End Class

    Public Class DocumentFeeder
        Public Enabled, DuplexEnabled As Boolean

        Public ReadOnly Property Loaded As Boolean
            Get
                Return False
            End Get
        End Property

        Public Sub AutoFeed()
        End Sub
    End Class

    Public Class Device
        ''' <summary>
        ''' ShowUI, ShowIndicators and DisableAfterAcquire are never read, so no driver dialog or
        ''' progress window appears. A TWAIN source with ShowUI set shows its own scanning dialog.
        ''' </summary>
        Public ShowUI, ShowIndicators, DisableAfterAcquire As Boolean
        Public XferCount As Integer = -1
        Public TransferMode As TransferMode
        Public PixelType As PixelType
        Public Resolution As New Resolution(300, 300)
        Public ReadOnly Property Info As New DeviceInfo
        Public ReadOnly Property DocumentFeeder As New DocumentFeeder
        Public ReadOnly Property AcquiredImages As New AcquiredImageCollection
        Public ReadOnly Property State As DeviceState
        Private nStep As Integer

        Public ReadOnly Property FeederPresent As Boolean
            Get
                Return False
            End Get
        End Property

        Public Sub Open()
            _State = DeviceState.Opened
            nStep = 0
        End Sub

        Public Sub Close()
            _State = DeviceState.Closed
        End Sub

        ''' <summary>One page per opening: ImageAcquired, then MultipleTransfersCompleted, then None.</summary>
        Public Function AcquireModal() As AcquireModalState
            If State <> DeviceState.Opened Then Return AcquireModalState.None
            nStep += 1
            If nStep = 1 Then
                AcquiredImages.Add(New AcquiredImage(AcquiredImages, Page(AcquiredImages.Count + 1), Resolution.nX))
                Return AcquireModalState.ImageAcquired
            End If
            Return If(nStep = 2, AcquireModalState.MultipleTransfersCompleted, AcquireModalState.None)
        End Function

        ''' <summary>A letter-size page at the set resolution with some text on it.</summary>
        Private Function Page(ByVal nPage As Integer) As Bitmap
            Dim bmp As New Bitmap(CInt(8.5 * Resolution.nX), CInt(11 * Resolution.nY), Imaging.PixelFormat.Format24bppRgb)
            bmp.SetResolution(Resolution.nX, Resolution.nY)
            Using g As Graphics = Graphics.FromImage(bmp), f As New Font(FontFamily.GenericSerif, Resolution.nY / 4, GraphicsUnit.Pixel)
                g.Clear(Color.White)
                g.DrawString(Info.ProductName & " - page " & nPage & vbCrLf & Now.ToString() & vbCrLf & vbCrLf & "Generated in place of a scanned document.", f, Brushes.Black, Resolution.nX, Resolution.nY)
                g.DrawRectangle(Pens.Black, Resolution.nX / 2, Resolution.nY / 2, bmp.Width - Resolution.nX, bmp.Height - Resolution.nY)
            End Using
            Return bmp
        End Function
    End Class

    Public Class AcquiredImageCollection
        Inherits List(Of AcquiredImage)
        Public Property PdfMultiPage As Boolean
        Public Property PdfImageCompression As PdfImageCompression = PdfImageCompression.Auto
        Public Property TiffCompression As TiffCompression
        Public Property TiffMultiPage As Boolean
    End Class

    Public Class AcquiredImage
        Private ReadOnly oOwner As AcquiredImageCollection
        Private ReadOnly oBitmap As Bitmap
        Private ReadOnly nDpi As Single

        Friend Sub New(ByVal owner As AcquiredImageCollection, ByVal bmp As Bitmap, ByVal dpi As Single)
            oOwner = owner
            oBitmap = bmp
            nDpi = dpi
        End Sub

        Public Sub Save(ByVal sFile As String)
            Dim fmt As Imaging.ImageFormat
            Select Case Path.GetExtension(sFile).ToLower()
                Case ".pdf"
                    Dim doc As PdfDocument = If(oOwner.PdfMultiPage AndAlso File.Exists(sFile), PdfReader.Open(New MemoryStream(File.ReadAllBytes(sFile)), PdfDocumentOpenMode.Modify), New PdfDocument)
                    Using ms As New MemoryStream
                        ' Only Jpeg changes the output; None, Lzw, CcittFax and Auto all embed a
                        ' PNG. The VintaSoft library applies the compression that is named.
                        oBitmap.Save(ms, If(oOwner.PdfImageCompression = PdfImageCompression.Jpeg, Imaging.ImageFormat.Jpeg, Imaging.ImageFormat.Png))
                        ms.Position = 0
                        Dim p As PdfPage = doc.AddPage()
                        p.Width = XUnit.FromPoint(oBitmap.Width * 72 / nDpi)
                        p.Height = XUnit.FromPoint(oBitmap.Height * 72 / nDpi)
                        Using g As XGraphics = XGraphics.FromPdfPage(p)
                            g.DrawImage(XImage.FromStream(ms), 0, 0, p.Width.Point, p.Height.Point)
                        End Using
                    End Using
                    doc.Save(sFile)
                    Return
                Case ".jpg", ".jpeg" : fmt = Imaging.ImageFormat.Jpeg
                ' TiffMultiPage is not read, and FileMode.Create below replaces any existing file
                ' with this one page. With TiffMultiPage set, VintaSoft adds the page to an
                ' existing TIFF.
                Case ".tif", ".tiff" : fmt = Imaging.ImageFormat.Tiff
                Case ".bmp" : fmt = Imaging.ImageFormat.Bmp
                Case Else : fmt = Imaging.ImageFormat.Png
            End Select
            ' through a stream: libgdiplus opens a named file itself, without MONO_IOMAP
            Using fs As New FileStream(sFile, FileMode.Create)
                oBitmap.Save(fs, fmt)
            End Using
        End Sub
    End Class

End Namespace
