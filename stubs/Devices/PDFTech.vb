' Stand-in for PDFTech, the vendor library that fills PDF form fields and stamps signature images
' (no package of it exists). Each call hands the work on to PDFsharp; no licence key is checked.
' Coordinates (Box, Dimension, AddImage) are points from the page's top-left corner.
Imports System.IO
Imports System.Text.RegularExpressions
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf
Imports PS = PdfSharp.Pdf
Imports PdfSharp.Pdf.AcroForms
Imports PdfSharp.Pdf.Advanced
Imports PdfSharp.Pdf.IO

Namespace PDFTech

    ''' <summary>
    ''' Wraps one PDFsharp document that PDFDocument owns: it starts with a blank page, and LoadPdf
    ''' replaces it entirely. Pages, CurrentPage (the first page), Body, and the form's Fields are
    ''' new thin views built on each access over that shared document, so they see a newly loaded
    ''' file. A field's Box is found by locating its widget in a page's /Annots, falling back to the
    ''' first page when none lists it, and flipping the widget's bottom-up /Rect against that page's
    ''' MediaBox top. Save either flattens or sets /NeedAppearances, then writes to the path given
    ''' at construction. Flattening draws each text widget's value, at the size in its /DA or else
    ''' min(10, 0.7 × height), for example 7 for a 10-point-high box. It draws an X for each button
    ''' widget whose /AS is set and not /Off, then drops the widgets and /AcroForm. Save catches any
    ''' failure into Error and returns False. Every font face resolves to one bundled font, set once
    ''' in the shared constructor.
    ''' </summary>
    Public Enum ImageCompressionType
        FastLossless
    End Enum

    Public Class PDFDocument
        Public Shared Property License As String
        Public Property [Error] As String = ""
        Friend oPdf As New PS.PdfDocument
        Private ReadOnly sPath As String
        Private ReadOnly oForm As New PDFAcroForm(Me)

        Shared Sub New()
            If GlobalFontSettings.FontResolver Is Nothing Then GlobalFontSettings.FontResolver = New PdfFonts
        End Sub

        ''' <summary>Binds the file that Save writes; the document starts with one blank page.</summary>
        Public Sub New(ByVal sOutputPath As String)
            sPath = sOutputPath
            oPdf.AddPage()
        End Sub

        Public ReadOnly Property Pages As PDFPages
            Get
                Return New PDFPages(oPdf)
            End Get
        End Property

        Public ReadOnly Property CurrentPage As PDFPage
            Get
                Return If(oPdf.PageCount > 0, New PDFPage(oPdf.Pages(0)), Nothing)
            End Get
        End Property

        Public ReadOnly Property AcroForm As PDFAcroForm
            Get
                Return oForm
            End Get
        End Property

        ''' <summary>Takes the pages and form of the file (read into memory, so the file stays free).</summary>
        Public Sub LoadPdf(ByVal sFile As String, ByVal oPassword As Object)
            oPdf = PdfReader.Open(New MemoryStream(File.ReadAllBytes(sFile)), PdfDocumentOpenMode.Modify)
        End Sub

        Public Function Save() As Boolean
            Try
                If oForm.FlattenFormFields Then
                    oForm.Flatten()
                ElseIf oPdf.AcroForm IsNot Nothing Then
                    oPdf.AcroForm.Elements.SetBoolean("/NeedAppearances", True)
                End If
                oPdf.Save(sPath)
                Return True
            Catch ex As Exception
                [Error] = ex.Message
                Return False
            End Try
        End Function
    End Class

    Public Class PDFPages
        Private ReadOnly oPdf As PS.PdfDocument
        Friend Sub New(ByVal pdf As PS.PdfDocument)
            oPdf = pdf
        End Sub
        Public Sub Delete(ByVal page As PDFPage)
            oPdf.Pages.Remove(page.oPage)
        End Sub
    End Class

    Public Class PDFPage
        Friend ReadOnly oPage As PS.PdfPage
        Friend Sub New(ByVal page As PS.PdfPage)
            oPage = page
        End Sub
        Public ReadOnly Property Body As Canvas
            Get
                Return New Canvas(oPage)
            End Get
        End Property
    End Class

    Public Class Canvas
        Private ReadOnly oPage As PS.PdfPage
        Friend Sub New(ByVal page As PS.PdfPage)
            oPage = page
        End Sub

        Public ReadOnly Property Dimension As RectangleF
            Get
                Return New RectangleF(0, 0, CSng(oPage.Width.Point), CSng(oPage.Height.Point))
            End Get
        End Property

        ''' <summary>Draws the image with its top-left corner at (x, y), one pixel to a point.</summary>
        Public Sub AddImage(ByVal img As PDFImage, ByVal x As Double, ByVal y As Double)
            Using ms As New MemoryStream, g As XGraphics = XGraphics.FromPdfPage(oPage, XGraphicsPdfPageOptions.Append)
                img.oBitmap.Save(ms, Imaging.ImageFormat.Png)
                ms.Position = 0
                Dim xi As XImage = XImage.FromStream(ms)
                xi.Interpolate = img.Interpolate
                g.DrawImage(xi, x, y, img.oBitmap.Width, img.oBitmap.Height)
            End Using
        End Sub
    End Class

    Public Class PDFImage
        Friend ReadOnly oBitmap As Bitmap
        Public Property Compression As ImageCompressionType
        Public Property Interpolate As Boolean = True
        Public Sub New(ByVal bmp As Bitmap)
            oBitmap = bmp
        End Sub
    End Class

    Public Class PDFAcroForm
        Private ReadOnly oDoc As PDFDocument
        Public Property FlattenFormFields As Boolean
        Friend Sub New(ByVal doc As PDFDocument)
            oDoc = doc
        End Sub

        Private ReadOnly Property Form As PS.AcroForms.PdfAcroForm
            Get
                Return oDoc.oPdf.AcroForm
            End Get
        End Property

        ''' <summary>A text field comes back as a PDFEdit, any other field as a PDFCustomAnnotation; Nothing when absent.</summary>
        Public ReadOnly Property Fields(ByVal sName As String) As PDFCustomAnnotation
            Get
                Dim f As PdfAcroField = If(Form Is Nothing, Nothing, Form.Fields(sName))
                If f Is Nothing Then Return Nothing
                Return If(TypeOf f Is PdfTextField, New PDFEdit(oDoc.oPdf, f), New PDFCustomAnnotation(oDoc.oPdf, f))
            End Get
        End Property

        Public ReadOnly Property RadioGroups As List(Of PdfAcroField)
            Get
                If Form Is Nothing Then Return New List(Of PdfAcroField)
                Return Enumerable.Range(0, Form.Fields.Count).Select(Function(i) Form.Fields(i)).Where(Function(f) TypeOf f Is PdfRadioButtonField).ToList()
            End Get
        End Property

        ''' <summary>Draws each widget's value into the page, then drops the widgets and the form.</summary>
        Friend Sub Flatten()
            If Form Is Nothing Then Return
            For Each p As PS.PdfPage In oDoc.oPdf.Pages
                Dim a As PdfArray = p.Elements.GetArray("/Annots")
                If a Is Nothing Then Continue For
                Using g As XGraphics = XGraphics.FromPdfPage(p, XGraphicsPdfPageOptions.Append)
                    For i As Integer = a.Elements.Count - 1 To 0 Step -1
                        Dim w As PdfDictionary = If(TypeOf a.Elements(i) Is PdfReference, TryCast(CType(a.Elements(i), PdfReference).Value, PdfDictionary), TryCast(a.Elements(i), PdfDictionary))
                        If w Is Nothing OrElse w.Elements.GetName("/Subtype") <> "/Widget" Then Continue For
                        Dim r As RectangleF = PDFCustomAnnotation.PageBox(p, w)
                        Dim sType As String = Inherited(w, "/FT")
                        If sType = "/Tx" Then
                            Dim m As Match = Regex.Match(Inherited(w, "/DA"), "([\d.]+)\s+Tf")
                            Dim nSize As Double = If(m.Success, Val(m.Groups(1).Value), 0)
                            If nSize <= 0 Then nSize = Math.Min(10, r.Height * 0.7)
                            g.DrawString(Inherited(w, "/V"), New XFont("Arial", nSize), XBrushes.Black, New XRect(r.X + 2, r.Y, r.Width - 2, r.Height), XStringFormats.CenterLeft)
                        ElseIf sType = "/Btn" AndAlso w.Elements.GetName("/AS") <> "" AndAlso w.Elements.GetName("/AS") <> "/Off" Then
                            g.DrawString("X", New XFont("Arial", Math.Min(r.Height, r.Width) * 0.8), XBrushes.Black, New XRect(r.X, r.Y, r.Width, r.Height), XStringFormats.Center)
                        End If
                        a.Elements.RemoveAt(i)
                    Next
                End Using
            Next
            oDoc.oPdf.Internals.Catalog.Elements.Remove("/AcroForm")
        End Sub

        ''' <summary>A widget's entry, or its parent field's when the widget has none (text values and names).</summary>
        Private Shared Function Inherited(ByVal w As PdfDictionary, ByVal sKey As String) As String
            Do While w IsNot Nothing
                Dim o As PdfItem = w.Elements(sKey)
                If TypeOf o Is PdfReference Then o = CType(o, PdfReference).Value
                If TypeOf o Is PdfString Then Return CType(o, PdfString).Value
                If TypeOf o Is PdfName Then Return o.ToString()
                w = w.Elements.GetDictionary("/Parent")
            Loop
            Return ""
        End Function
    End Class

    Public Class PDFCustomAnnotation
        Protected ReadOnly oPdf As PS.PdfDocument
        Protected ReadOnly oField As PdfAcroField

        Friend Sub New(ByVal pdf As PS.PdfDocument, ByVal f As PdfAcroField)
            oPdf = pdf
            oField = f
        End Sub

        ''' <summary>The field itself when it carries a rectangle, else its first widget.</summary>
        Private ReadOnly Property Widget As PdfDictionary
            Get
                If oField.Elements.ContainsKey("/Rect") OrElse Not oField.HasKids Then Return oField
                Return oField.Elements.GetArray("/Kids").Elements.GetDictionary(0)
            End Get
        End Property

        Public ReadOnly Property Owner As PDFPage
            Get
                For Each p As PS.PdfPage In oPdf.Pages
                    Dim a As PdfArray = p.Elements.GetArray("/Annots")
                    If a IsNot Nothing AndAlso a.Elements.Any(Function(i) i Is Widget OrElse (TypeOf i Is PdfReference AndAlso CType(i, PdfReference).Value Is Widget)) Then Return New PDFPage(p)
                Next
                Return If(oPdf.PageCount > 0, New PDFPage(oPdf.Pages(0)), Nothing)
            End Get
        End Property

        Public ReadOnly Property Box As RectangleF
            Get
                Return PageBox(Owner.oPage, Widget)
            End Get
        End Property

        Friend Shared Function PageBox(ByVal p As PS.PdfPage, ByVal w As PdfDictionary) As RectangleF
            Dim r As PdfRectangle = w.Elements.GetRectangle("/Rect")
            Dim mb As PdfRectangle = p.MediaBox
            Return New RectangleF(CSng(r.X1 - mb.X1), CSng(mb.Y2 - r.Y2), CSng(r.Width), CSng(r.Height))
        End Function
    End Class

    Public Class PDFEdit
        Inherits PDFCustomAnnotation

        Friend Sub New(ByVal pdf As PS.PdfDocument, ByVal f As PdfAcroField)
            MyBase.New(pdf, f)
        End Sub

        Public Property Text As String
            Get
                Return CType(oField, PdfTextField).Text
            End Get
            Set(ByVal value As String)
                CType(oField, PdfTextField).Text = value
            End Set
        End Property
    End Class

    ''' <summary>PDFsharp needs a font source here: every face is drawn with the Segoe WP font that PDFsharp ships.</summary>
    Friend Class PdfFonts
        Implements IFontResolver
        Public Function GetFont(ByVal sFace As String) As Byte() Implements IFontResolver.GetFont
            Return PdfSharp.WPFonts.FontDataHelper.SegoeWP
        End Function
        Public Function ResolveTypeface(ByVal sFamily As String, ByVal bBold As Boolean, ByVal bItalic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
            Return New FontResolverInfo("SegoeWP")
        End Function
    End Class

End Namespace
