Imports System.Drawing
Imports System.IO
Imports PdfSharp.Pdf
Imports PdfSharp.Pdf.IO
Imports melralin.solutions.globals
Imports melralin.solutions.chirowrite.patient

' Scanner settings, patient image edit and form signing: the parts of their jobs the device tests leave.
Public Class ImageFormTests

    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test works on its own patient, made in the
    ''' constructor.
    ''' </summary>
    Private ReadOnly nPatientId As Integer

    Public Sub New()
        nPatientId = NewPatient("Ima", "Ging")
    End Sub

    <Fact>
    Public Sub GetActionsShowsTheScannerCapabilities()
        Dim aCaps As New List(Of String)
        ' While pbGetActions runs, the timer ticks every 100 ms. Each tick copies every open
        ' capabilities dialog's list into aCaps as "name: value" and closes the dialog, which lets
        ' the press return.
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                               For Each dlg As DevCapsForm In Application.OpenForms.OfType(Of DevCapsForm).ToList
                                   aCaps.AddRange(dlg.Controls.OfType(Of ListView).Single.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & ": " & i.SubItems(1).Text))
                                   dlg.Close()
                               Next
                           End Sub
        Using f As New PatientImagesScan(nPatientId)
            f.Show()
            tmr.Start()
            Press(f, "pbGetActions")
            tmr.Stop()
        End Using
        Assert.Contains("Product name: Stand-in Scanner", aCaps)
    End Sub

    <Fact>
    Public Sub DeclinedScanIsShownThenDeleted()
        Dim aOpened() As String
        Using f As New PatientImagesScan(nPatientId)
            f.Show()
            Dim cmb As ComboBox = Ctl(Of ComboBox)(f, "cmbImageTypeId")
            cmb.SelectedIndex = cmb.FindStringExact("Photo")
            ' the Photo type scans at 200 dpi in full colour
            Assert.True(Ctl(Of RadioButton)(f, "rbQualityMed").Checked)
            Assert.True(Ctl(Of RadioButton)(f, "rbColorHigh").Checked)
            ' The scan is shown in the viewer and declined with No, and the paths the viewer was
            ' asked to open are collected.
            aOpened = FakeViewer.Opened(Sub() Answering(Sub() Press(f, "pbStartScan"), DialogResult.No))
        End Using
        ' the image type's file type makes a JPEG; kept by no row, and its file is gone
        Assert.Single(aOpened)
        Assert.EndsWith(".JPG", aOpened(0))
        Assert.False(File.Exists(aOpened(0)))
        Assert.Null(Value("SELECT image_id FROM patient_images WHERE patient_id = @p0", nPatientId))
    End Sub

    <Fact>
    Public Sub JpegPictureShowsAtItsOwnSize()
        ' a JPEG's kind of picture, larger than the window
        Dim bmp As New Bitmap(1200, 1000, Imaging.PixelFormat.Format24bppRgb)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.Red)
        End Using
        Using f As PatientImagesMockup = Show(New PatientImagesMockup(nPatientId, 0, bmp, "", 0)), shot As New Bitmap(1, 1)
            ' OnScroll is invoked to apply the slider's zoom, and DoEvents lets the picture
            ' repaint before the screen is read.
            Invoke(Ctl(Of TrackBar)(f, "zoomSlider"), "OnScroll", EventArgs.Empty)
            Application.DoEvents()
            Dim pic As Control = Ctl(Of Control)(f, "ipPatientPictures")
            Using g As Graphics = Graphics.FromImage(shot)
                ' One screen pixel at (50, 100) inside the picture control is copied; red there
                ' means the picture is painted over that point.
                g.CopyFromScreen(pic.PointToScreen(New Point(50, 100)), Point.Empty, New Size(1, 1))
            End Using
            Assert.Equal(Color.Red.ToArgb, shot.GetPixel(0, 0).ToArgb)
        End Using
    End Sub

    <Fact>
    Public Sub SavedZoomOverridesTheImageTypeDefault()
        Dim nTypeId As Integer = swglobals.GetKey("image_type", "image_type_id")
        Exec("INSERT INTO image_type (image_type_id, description, file_type, slider_default) VALUES (@p0, 'X-Ray', 'jpg', -2)", nTypeId)
        Exec("INSERT INTO patient_images (patient_id, image_id, image_type_id) VALUES (@p0, 1, @p1)", nPatientId, nTypeId)
        Using f As New PatientImagesMockup(nPatientId, 1, New Bitmap(100, 50), "", 0)
            f.Show()
            Dim slider As TrackBar = Ctl(Of TrackBar)(f, "zoomSlider")
            ' the stored default -2 is slider position 4, which shows the image at 0.6
            Assert.Equal(4, slider.Value)
            Assert.Equal(60, Ctl(Of PictureBox)(f, "ipPatientPictures").Image.Width)
            ' Position 8 shows the 100-pixel-wide bitmap 300 wide, three times its size, and
            ' SaveForm stores that position. Reopening image 1 then starts at 8 instead of the
            ' type's −2.
            slider.Value = 8
            Invoke(slider, "OnScroll", EventArgs.Empty)
            Assert.True(f.SaveForm())
        End Using
        Using f As New PatientImagesMockup(nPatientId, 1, New Bitmap(100, 50), "", 0)
            f.Show()
            Assert.Equal(8, Ctl(Of TrackBar)(f, "zoomSlider").Value)
            Assert.Equal(300, Ctl(Of PictureBox)(f, "ipPatientPictures").Image.Width)
        End Using
    End Sub

    <Fact>
    Public Sub NarrativeLinkOpensTheFileAndTheVisitNote()
        Dim nVisitId As Integer = swglobals.GetKey("visits", "visit_id")
        Exec("INSERT INTO visits (visit_id, patient_id, xray_desc) VALUES (@p0, @p1, 'Lumbar series: no fracture.')", nVisitId, nPatientId)
        ' The narrative file path sits in the temporary folder and is named after the visit.
        Dim sNarrative As String = Path.GetTempPath() & "narratives\visit " & nVisitId & ".txt"
        Dim aOpened() As String
        Using f As New PatientImagesMockup(nPatientId, 0, New Bitmap(100, 50), sNarrative, nVisitId)
            f.Show()
            Dim lnk As LinkLabel = Ctl(Of LinkLabel)(f, "lnkNarrative")
            aOpened = FakeViewer.Opened(Sub() Invoke(lnk, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(lnk.Links(0))))
        End Using
        ' The viewer receives the path with its backslashes turned into forward slashes.
        Assert.Equal({sNarrative.Replace("\", "/")}, aOpened)
        ' Clicking the link also opens the visit's note showing its xray_desc text; Using closes
        ' the note afterwards.
        Using note As AssociatedNote = Application.OpenForms.OfType(Of AssociatedNote).Single
            Assert.Equal("Lumbar series: no fracture.", Ctl(Of Control)(note, "txtDescription").Text)
        End Using
    End Sub

    <Fact>
    Public Sub PadSignatureIsStampedIntoTheSavedForm()
        Dim nFormId As Integer = MakeForm("Intake")
        ' The on-screen capture setting is saved and turned off so signing goes to the pad
        ' control. Finally restores it.
        Dim bOnScreen As Boolean = swglobals.gCaptureSignatureOnScreen
        swglobals.gCaptureSignatureOnScreen = False
        Try
            Using f As New PatientForms(nPatientId)
                f.Show()
                Dim cmb As ComboBox = Ctl(Of ComboBox)(f, "cmbForms")
                ' no form is chosen until the user chooses one
                Assert.Equal(-1, cmb.SelectedIndex)
                cmb.SelectedIndex = cmb.FindStringExact("Intake " & nFormId)
                Press(f, "pbSign")
                ' A three-point stroke is drawn on the pad, and saving must raise no message.
                Draw(Ctl(Of Control)(f, "AxSigPlus1"), New Point(20, 100), New Point(150, 30), New Point(300, 110))
                Assert.Empty(Answering(Sub() Press(f, "swButtonSave")))
            End Using
        Finally
            swglobals.gCaptureSignatureOnScreen = bOnScreen
        End Try
        ' The signed form is stored as a PDF whose path is kept on the patient's image row. An
        ' XObject resource on its first page shows the signature was stamped in.
        Dim sSigned As String = CStr(Value("SELECT image_path FROM patient_images WHERE patient_id = @p0", nPatientId))
        Dim page As PdfPage = PdfReader.Open(sSigned, PdfDocumentOpenMode.Import).Pages(0)
        Assert.NotNull(page.Resources.Elements.GetDictionary("/XObject"))
    End Sub

End Class
