Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports PdfSharp.Pdf
Imports PdfSharp.Pdf.IO
Imports melralin.solutions.globals
Imports melralin.solutions.chirowrite.patient
Imports DS = PatientTests.DeviceStandInTests

' Scanner settings, patient image edit and form signing: the parts of their jobs the device tests leave.
Public Class ImageFormTests

    Private ReadOnly nPatientId As Integer

    Public Sub New()
        TestDatabase.Connect()
        nPatientId = swglobals.GetKey("patient", "patient_id")
        DS.Exec("INSERT INTO patient (patient_id, first_name, last_name) VALUES (@p0, 'Ima', 'Ging')", nPatientId)
    End Sub

    <Fact>
    Public Sub GetActionsShowsTheScannerCapabilities()
        Dim aCaps As New List(Of String)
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
            CType(DS.Find(f, "pbGetActions"), Button).PerformClick()
            tmr.Stop()
        End Using
        Assert.Contains("Product name: Stand-in Scanner", aCaps)
    End Sub

    <Fact>
    Public Sub DeclinedScanIsShownThenDeleted()
        Dim aOpened() As String
        Using f As New PatientImagesScan(nPatientId)
            f.Show()
            Dim cmb As ComboBox = CType(DS.Find(f, "cmbImageTypeId"), ComboBox)
            cmb.SelectedIndex = cmb.FindStringExact("Photo")
            aOpened = FakeViewer.Opened(Sub() DS.Answering(Sub() CType(DS.Find(f, "pbStartScan"), Button).PerformClick(), DialogResult.No))
        End Using
        ' the image type's file type makes a JPEG; kept by no row, and its file is gone
        Assert.Single(aOpened)
        Assert.EndsWith(".jpg", aOpened(0))
        Assert.False(File.Exists(aOpened(0)))
        Assert.Null(DS.ReadValue("SELECT image_id FROM patient_images WHERE patient_id = @p0", nPatientId))
    End Sub

    <Fact>
    Public Sub SavedZoomOverridesTheImageTypeDefault()
        Dim nTypeId As Integer = swglobals.GetKey("image_type", "image_type_id")
        DS.Exec("INSERT INTO image_type (image_type_id, description, file_type, slider_default) VALUES (@p0, 'X-Ray', 'jpg', -2)", nTypeId)
        DS.Exec("INSERT INTO patient_images (patient_id, image_id, image_type_id) VALUES (@p0, 1, @p1)", nPatientId, nTypeId)
        Using f As New PatientImagesMockup(nPatientId, 1, New Bitmap(100, 50), "", 0)
            f.Show()
            Dim slider As TrackBar = CType(DS.Find(f, "zoomSlider"), TrackBar)
            ' the stored default -2 is slider position 4, which shows the image at 0.6
            Assert.Equal(4, slider.Value)
            Assert.Equal(60, CType(DS.Find(f, "ipPatientPictures"), PictureBox).Image.Width)
            slider.Value = 8
            GetType(TrackBar).GetMethod("OnScroll", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(slider, {EventArgs.Empty})
            Assert.True(f.SaveForm())
        End Using
        Using f As New PatientImagesMockup(nPatientId, 1, New Bitmap(100, 50), "", 0)
            f.Show()
            Assert.Equal(8, CType(DS.Find(f, "zoomSlider"), TrackBar).Value)
            Assert.Equal(300, CType(DS.Find(f, "ipPatientPictures"), PictureBox).Image.Width)
        End Using
    End Sub

    <Fact>
    Public Sub NarrativeLinkOpensTheFileAndTheVisitNote()
        Dim nVisitId As Integer = swglobals.GetKey("visits", "visit_id")
        DS.Exec("INSERT INTO visits (visit_id, patient_id, xray_desc) VALUES (@p0, @p1, 'Lumbar series: no fracture.')", nVisitId, nPatientId)
        Dim sNarrative As String = Path.GetTempPath() & "narratives\visit " & nVisitId & ".txt"
        Dim aOpened() As String
        Using f As New PatientImagesMockup(nPatientId, 0, New Bitmap(100, 50), sNarrative, nVisitId)
            f.Show()
            Dim lnk As LinkLabel = CType(DS.Find(f, "lnkNarrative"), LinkLabel)
            aOpened = FakeViewer.Opened(Sub() GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lnk, {New LinkLabelLinkClickedEventArgs(lnk.Links(0))}))
        End Using
        Assert.Equal({sNarrative.Replace("\", "/")}, aOpened)
        Using note As AssociatedNote = Application.OpenForms.OfType(Of AssociatedNote).Single
            Assert.Equal("Lumbar series: no fracture.", DS.Find(note, "txtDescription").Text)
        End Using
    End Sub

    <Fact>
    Public Sub PadSignatureIsStampedIntoTheSavedForm()
        Dim nFormId As Integer = swglobals.GetKey("form_groups_details", "form_id")
        Dim sDir As String = Path.Combine(Path.GetTempPath(), "forms" & nFormId)
        DS.MakeForm(sDir, "intake.pdf")
        DS.Exec("INSERT INTO form_groups_details (form_id, description, file_path, image_type_id) VALUES (@p0, @p1, @p2, 1)", nFormId, "Intake " & nFormId, sDir & "\intake.pdf")
        Dim bOnScreen As Boolean = swglobals.gCaptureSignatureOnScreen
        swglobals.gCaptureSignatureOnScreen = False
        Try
            Using f As New PatientForms(nPatientId)
                f.Show()
                Dim cmb As ComboBox = CType(DS.Find(f, "cmbForms"), ComboBox)
                ' no form is chosen until the user chooses one
                Assert.Equal(-1, cmb.SelectedIndex)
                cmb.SelectedIndex = cmb.FindStringExact("Intake " & nFormId)
                CType(DS.Find(f, "pbSign"), Button).PerformClick()
                DS.Draw(DS.Find(f, "AxSigPlus1"), New Point(20, 100), New Point(150, 30), New Point(300, 110))
                Assert.Empty(DS.Answering(Sub() CType(DS.Find(f, "swButtonSave"), Button).PerformClick()))
            End Using
        Finally
            swglobals.gCaptureSignatureOnScreen = bOnScreen
        End Try
        Dim sSigned As String = CStr(DS.ReadValue("SELECT image_path FROM patient_images WHERE patient_id = @p0", nPatientId))
        Dim page As PdfPage = PdfReader.Open(sSigned, PdfDocumentOpenMode.Import).Pages(0)
        Assert.NotNull(page.Resources.Elements.GetDictionary("/XObject"))
    End Sub

End Class

''' <summary>
''' The desktop's document opener replaced for the tests: an xdg-open first on PATH that writes each
''' path it is handed to a list instead of opening a viewer.
''' </summary>
Friend Module FakeViewer

    Private sList As String

    ''' <summary>Runs the job and returns the paths handed to the viewer meanwhile.</summary>
    Friend Function Opened(ByVal job As Action) As String()
        If sList Is Nothing Then
            Dim sDir As String = Path.Combine(Path.GetTempPath(), "viewer" & Process.GetCurrentProcess.Id)
            Directory.CreateDirectory(sDir)
            sList = Path.Combine(sDir, "opened.txt")
            File.WriteAllText(Path.Combine(sDir, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >> """ & sList & """" & vbLf)
            Process.Start("chmod", "+x """ & Path.Combine(sDir, "xdg-open") & """").WaitForExit()
            Environment.SetEnvironmentVariable("PATH", sDir & ":" & Environment.GetEnvironmentVariable("PATH"))
        End If
        File.Delete(sList)
        job()
        Dim dtUntil As Date = Now.AddSeconds(5)
        Do Until (File.Exists(sList) AndAlso New FileInfo(sList).Length > 0) OrElse Now > dtUntil
            Threading.Thread.Sleep(50)
        Loop
        Return If(File.Exists(sList), File.ReadAllLines(sList), New String() {})
    End Function

End Module
