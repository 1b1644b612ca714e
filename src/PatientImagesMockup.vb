' Shows one patient image on a save form, lets the user draw ink over it and zoom it with a
' slider, and saves the slider position in the bound row's zoom_factor column. The constructor
' fills the id boxes and sizes ipPatientPictures to the picture. LoadComplete keeps the unscaled
' ink picture in imgOriginal and then sets the zoom, first from the image type's default and then
' from any stored zoom_factor. AdjustImage always rescales from imgOriginal, so zoom steps never
' compound. SaveBegin writes the slider back, and the narrative link opens a file and/or a note
' window for the visit.
Option Strict Off
Option Explicit On
Imports Melralin.Solutions.swdbhelper.dbHelper
Imports Melralin.Solutions.globals.swglobals.paths
Imports melralin.solutions.globals.swglobals
Imports System.Data.SqlClient

Public Class PatientImagesMockup
    Inherits swfrmStandardSave.swfrmStandardSave
    ''' <summary>
    ''' Unscaled image taken in LoadComplete; every zoom level is drawn from it, so AdjustImage
    ''' never disposes it.
    ''' </summary>
    Dim imgOriginal As System.Drawing.Image
    ''' <summary>
    ''' Set only when the narrative link is made visible; otherwise they keep their defaults ("" and
    ''' 0).
    ''' </summary>
    Dim NarrativePath As String
    Dim VisitId As Integer

    Public Sub New(ByVal pnPatientId As Integer, ByVal pnImageId As Integer, ByVal pImage As System.Drawing.Image, _
                   ByVal psNarrativePath As String, ByVal pnVisitID As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        txtPatientId.Text = pnPatientId.ToString
        txtImageId.Text = pnImageId.ToString
        ' libgdiplus paints no 24-bit picture (a JPEG) on screen; a 32-bit copy shows
        pImage = New Bitmap(pImage)

        ' Dock is cleared before resizing because a docked control's size follows its parent. Only
        ' an overflowing dimension grows; for example, a 1200-wide image in an 800-wide control
        ' makes the control 1200 wide and leaves its height alone.
        If pImage.Width > ipPatientPictures.Width Then
            ipPatientPictures.Dock = DockStyle.None
            ipPatientPictures.Size = New System.Drawing.Size(pImage.Width, ipPatientPictures.Height)

        End If
        If pImage.Height > ipPatientPictures.Height Then
            ipPatientPictures.Dock = DockStyle.None
            ipPatientPictures.Size = New System.Drawing.Size(ipPatientPictures.Width, pImage.Height)

        End If
        ipPatientPictures.Image = pImage
        If psNarrativePath <> "" Or pnVisitID > 0 Then
            lnkNarrative.Visible = True
            NarrativePath = psNarrativePath
            VisitId = pnVisitID
        End If

    End Sub

    ''' <summary>
    ''' imgOriginal must be captured before GetImageTypeInfo and AdjustImage run, since both scale
    ''' from it.
    ''' </summary>
    Public Overrides Function LoadComplete(ByVal bnew As Boolean) As Boolean
        If Not gRunningOnTabletPC Then
            InkToolBar1.InkOverlayBinding = swInkPicture._inkOverlay
        End If

        imgOriginal = swInkPicture.Image

        If gDefaultPenColor <> "" Then
            InkToolBar1.InkDrawingAttributes.Color = Color.FromName(gDefaultPenColor)
        End If

        If gDefaultHighlighter <> "" Then
            InkToolBar1.DefaultHighlighterSettings.Color = Color.FromName(gDefaultHighlighter)
        End If


        GetImageTypeInfo()
        ' A stored zoom_factor is applied after the image-type default, so a saved zoom wins over
        ' the default.
        If BindingContext.Item(myDataset, Me.ZTableName).Current("zoom_factor") IsNot System.DBNull.Value Then
            zoomSlider.Value = BindingContext.Item(myDataset, Me.ZTableName).Current("zoom_factor")
            AdjustImage()
        End If


    End Function
    Public Overrides Function SaveBegin() As Boolean
        ' Returns True in every case once the slider value is copied into the text box and the
        ' current row.
        txtZoomFactor.Text = zoomSlider.Value.ToString
        BindingContext.Item(myDataset, Me.ZTableName).Current("zoom_factor") = zoomSlider.Value
        Return True

    End Function

    ''' <summary>
    ''' Makes a new bitmap whose size is the source size times the factor, rounded by
    ''' Convert.ToInt32. For example, 1000x600 at 0.8 gives 800x480. If a side rounds to 0, the
    ''' Bitmap constructor throws.
    ''' </summary>
    Public Function PictureBoxZoom(ByVal img As Image, ByVal size As Single) As Image
        Dim bm As New Bitmap(Convert.ToInt32(img.Width * size), Convert.ToInt32(img.Height * size))
        Using gr As Graphics = Graphics.FromImage(bm)
            gr.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            gr.DrawImage(img, 0, 0, bm.Width, bm.Height)
        End Using
        Return bm
    End Function

    Private Sub zoomSlider_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles zoomSlider.Scroll
        AdjustImage()
    End Sub
    ''' <summary>
    ''' Slider mapping: 6 is the original image; values above 6 scale by value minus 5 (7 is 2x, 11
    ''' is 6x); values 5 to 1 scale by 0.8, 0.6, 0.4, 0.2 and 0.1. A value of 0 changes nothing.
    ''' </summary>
    Private Sub AdjustImage()
        If zoomSlider.Value > 0 Then
            ' The image on screen is kept so it can be disposed once it has been replaced.
            Dim oldImage As Image = swInkPicture.Image
            If zoomSlider.Value = 6 Then
                swInkPicture.Image = imgOriginal
            ElseIf zoomSlider.Value > 6 Then 'zoom in
                swInkPicture.Image = Nothing
                swInkPicture.Image = PictureBoxZoom(imgOriginal, (zoomSlider.Value - 5))
            ElseIf zoomSlider.Value < 6 Then 'zoom out
                If zoomSlider.Value = 5 Then
                    swInkPicture.Image = Nothing
                    swInkPicture.Image = PictureBoxZoom(imgOriginal, 0.8)
                ElseIf zoomSlider.Value = 4 Then
                    swInkPicture.Image = Nothing
                    swInkPicture.Image = PictureBoxZoom(imgOriginal, 0.6)
                ElseIf zoomSlider.Value = 3 Then
                    swInkPicture.Image = Nothing
                    swInkPicture.Image = PictureBoxZoom(imgOriginal, 0.4)
                ElseIf zoomSlider.Value = 2 Then
                    swInkPicture.Image = Nothing
                    swInkPicture.Image = PictureBoxZoom(imgOriginal, 0.2)
                ElseIf zoomSlider.Value = 1 Then
                    swInkPicture.Image = Nothing
                    swInkPicture.Image = PictureBoxZoom(imgOriginal, 0.1)
                End If
            End If
            ' Only scaled copies that are no longer shown are disposed; imgOriginal and the
            ' current image stay alive.
            If oldImage IsNot Nothing AndAlso oldImage IsNot imgOriginal AndAlso oldImage IsNot swInkPicture.Image Then
                oldImage.Dispose()
            End If
            ' If the scaled image fits the panel, both pictures fill it. Otherwise
            ' ipPatientPictures is undocked and widened or heightened to the image in each
            ' direction that overflows.
            If swInkPicture.Image.Height <= Panel1.Height And swInkPicture.Image.Width <= Panel1.Width Then
                swInkPicture.Dock = DockStyle.Fill
                ipPatientPictures.Size = New System.Drawing.Size(Panel1.Width, Panel1.Height)
                ipPatientPictures.Dock = DockStyle.Fill
            Else
                If swInkPicture.Image.Width > Panel1.Width Then
                    ipPatientPictures.Dock = DockStyle.None
                    ipPatientPictures.Size = New System.Drawing.Size(swInkPicture.Image.Width, ipPatientPictures.Height)
                End If
                If swInkPicture.Image.Height > Panel1.Height Then
                    ipPatientPictures.Dock = DockStyle.None
                    ipPatientPictures.Size = New System.Drawing.Size(ipPatientPictures.Width, swInkPicture.Image.Height)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' When both a narrative path and a visit id are set, one click opens the file and also the
    ''' note window.
    ''' </summary>
    Private Sub lnkNarrative_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkNarrative.LinkClicked

        If NarrativePath <> "" Then
            OpenWithViewer(NarrativePath)
        End If
        If VisitId > 0 Then
            Dim x As AssociatedNote
            Dim notePath As String = ""
            Dim lsSQL As String = ""
            lsSQL += " select xray_desc from visits where visit_id=@visit_id"
            Dim rdr As SqlDataReader = ExecuteReader(gDBConnection1, CommandType.Text, lsSQL, New SqlParameter("@visit_id", VisitId))
            ' If several rows come back, the last one's value wins. With no row, notePath stays ""
            ' when it is passed to AssociatedNote.
            While rdr.Read
                notePath = sNullToEmpty(rdr(0))

            End While
            rdr.Close()
            x = New AssociatedNote(notePath)
            CenterWindowInTab(x)
            x.Show()
        End If


    End Sub
    ''' <summary>
    ''' Reads the image type's slider_default, which runs from -5 to 5, and turns it into a slider
    ''' position from 1 to 11 (default plus 6; for example, -2 becomes 4). Other values fall through
    ''' unmapped.
    ''' </summary>
    Private Sub GetImageTypeInfo()

        If txtImageTypeId.Text <> "" Then
            Dim slider_default As Integer = 0
            Dim slideSQL As String = "SELEcT slider_default FRoM image_type WHErE image_type_id = @image_type_id and slider_default is not null "
            Dim slider_reader As SqlDataReader 'get mapping 
            ' The image type id is sent as the text box's string rather than as a number.
            slider_reader = ExecuteReader(gDBConnection1, CommandType.Text, slideSQL, New SqlParameter("@image_type_id", txtImageTypeId.Text))
            While slider_reader.Read
                slider_default = intNullToEmpty(slider_reader.Item("slider_default"))
                Select Case slider_default
                    Case 5
                        slider_default = 11
                    Case 4
                        slider_default = 10
                    Case 3
                        slider_default = 9
                    Case 2
                        slider_default = 8
                    Case 1
                        slider_default = 7
                    Case 0
                        slider_default = 6
                    Case -1
                        slider_default = 5
                    Case -2
                        slider_default = 4
                    Case -3
                        slider_default = 3
                    Case -4
                        slider_default = 2
                    Case -5
                        slider_default = 1
                End Select
            End While
            slider_reader.Close()
            ' The slider is left as it was when no row matched or the value is not positive, but
            ' AdjustImage still redraws.
            If slider_default > 0 Then zoomSlider.Value = slider_default
            AdjustImage()
        End If

    End Sub
End Class
