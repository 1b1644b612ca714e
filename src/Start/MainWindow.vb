Imports melralin.solutions.globals.swglobals

''' <summary>
''' The MDI main window: pick a patient, then open that patient's screens. The current patient is
''' shown in the title.
''' </summary>
Public Class MainWindow
    Inherits Form

    Private mnuOpen As New ToolStripMenuItem("&Open")
    Private _PatientName As String = ""

    Public Sub New()
        MyBase.New()
        Dim ms As New MenuStrip
        Dim mnuPatient As New ToolStripMenuItem("&Patient")
        mnuPatient.DropDownItems.Add("&Find...", Nothing, AddressOf FindPatient)
        mnuPatient.DropDownItems.Add("&New", Nothing, AddressOf NewPatient)
        mnuOpen.DropDownItems.Add("&Patient", Nothing, AddressOf OpenPatient)
        mnuOpen.DropDownItems.Add("&Cases...", Nothing, AddressOf OpenCase)
        mnuOpen.DropDownItems.Add("New C&ase", Nothing, AddressOf NewCase)
        mnuOpen.DropDownItems.Add("&Transaction History", Nothing, AddressOf OpenFeeHistory)
        mnuOpen.DropDownItems.Add("&Scan Images", Nothing, AddressOf OpenImagesScan)
        mnuOpen.DropDownItems.Add("&Image...", Nothing, AddressOf OpenImage)
        mnuOpen.DropDownItems.Add("PDF &Forms", Nothing, AddressOf OpenForms)
        mnuOpen.DropDownItems.Add("&Misc Notes...", Nothing, AddressOf OpenMiscNote)
        mnuOpen.DropDownItems.Add("New Misc &Note", Nothing, AddressOf NewMiscNote)
        mnuOpen.DropDownItems.Add("Ca&lendar", Nothing, AddressOf OpenCalendar)
        mnuOpen.DropDownItems.Add("Ale&rts...", Nothing, AddressOf OpenAlert)
        mnuOpen.Enabled = False
        ms.Items.AddRange(New ToolStripItem() {mnuPatient, mnuOpen})
        IsMdiContainer = True
        Controls.Add(ms)
        MainMenuStrip = ms
        Bounds = Screen.PrimaryScreen.WorkingArea
        Text = "Patients"
    End Sub

    Public Function FindPatient() As PatientSearch
        Dim ps As New PatientSearch(PatientTab.PatientEnum.MainMenu)
        AddHandler ps.PatientSelected, AddressOf PatientPicked
        ShowChild(ps)
        Return ps
    End Function

    ''' <summary>
    ''' Makes the patient current (with the latest case) and, when picked in the search, opens the
    ''' patient screen. The edit screens report a saved patient here too.
    ''' </summary>
    Private Sub PatientPicked(ByVal PatientId As Integer, ByVal PatientName As String, ByVal PatientFromMenu As Boolean, ByVal CurrentVisitId As Integer)
        gnCurrentCaseId = intNullToEmpty(ReadValue(gDBConnection1, "SELECT MAX(case_id) FROM cases WHERE patient_id = @patient_id", Prm("@patient_id", PatientId)))
        gnCurrentPatientId = PatientId
        gnCurrentVisitId = CurrentVisitId
        _PatientName = PatientName
        Text = "Patients - " & PatientName
        mnuOpen.Enabled = True
        If PatientFromMenu Then OpenPatient()
    End Sub

    Private Sub NewPatient()
        Dim pe As New PatientEdit(0, "")
        AddHandler pe.PatientSelected, AddressOf PatientPicked
        ShowChild(pe)
    End Sub

    Private Sub OpenPatient()
        Dim pe As New PatientEdit(gnCurrentPatientId, _PatientName)
        AddHandler pe.PatientSelected, AddressOf PatientPicked
        ShowChild(pe)
    End Sub

    Private Sub OpenCase()
        Dim row() As Object = PickRow("Cases", "SELECT case_id, case_description, status FROM cases WHERE patient_id = @patient_id ORDER BY case_id DESC")
        If row IsNot Nothing Then ShowCase(intNullToEmpty(row(0)))
    End Sub

    Private Sub NewCase()
        ShowCase(0)
    End Sub

    Private Sub ShowCase(ByVal nCaseId As Integer)
        Dim pce As New PatientCasesEdit(gnCurrentPatientId, nCaseId)
        AddHandler pce.PatientSelected, AddressOf PatientPicked
        ShowChild(pce)
    End Sub

    Private Sub OpenFeeHistory()
        ShowChild(New PatientFeeHistory(gnCurrentPatientId))
    End Sub

    Private Sub OpenImagesScan()
        ShowChild(New PatientImagesScan(gnCurrentPatientId))
    End Sub

    Private Sub OpenImage()
        Dim row() As Object = PickRow("Images", "SELECT image_id, image_dt, description, image_path FROM patient_images WHERE patient_id = @patient_id ORDER BY image_id")
        If row Is Nothing Then Return
        Dim sPath As String = sNullToEmpty(row(3))
        If Not IO.File.Exists(sPath) Then
            MessageBox.Show("The image file " & sPath & " was not found.", "Images")
            Return
        End If
        ' a scanned or signed PDF goes to the viewer; a picture is read through a stream (libgdiplus ignores MONO_IOMAP)
        If IO.Path.GetExtension(sPath).ToLower = ".pdf" Then
            OpenWithViewer(sPath)
            Return
        End If
        ' with no current visit, the narrative is the patient's latest visit's
        Dim nVisitId As Integer = gnCurrentVisitId
        If nVisitId = 0 Then nVisitId = intNullToEmpty(ReadValue(gDBConnection1, "SELECT MAX(visit_id) FROM visits WHERE patient_id = @patient_id", Prm("@patient_id", gnCurrentPatientId)))
        ShowChild(New PatientImagesMockup(gnCurrentPatientId, intNullToEmpty(row(0)), Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(sPath))), "", nVisitId))
    End Sub

    Private Sub OpenForms()
        ShowChild(New PatientForms(gnCurrentPatientId))
    End Sub

    Private Sub OpenMiscNote()
        Dim row() As Object = PickRow("Misc Notes", "SELECT note_id, note_dt, case_id FROM patient_misc_notes WHERE patient_id = @patient_id ORDER BY note_dt DESC")
        If row IsNot Nothing Then ShowChild(New PatientMiscEdit(gnCurrentPatientId, intNullToEmpty(row(2)), intNullToEmpty(row(0)), 0))
    End Sub

    Private Sub NewMiscNote()
        ShowChild(New PatientMiscEdit(gnCurrentPatientId, gnCurrentCaseId, 0, 0))
    End Sub

    Private Sub OpenCalendar()
        ShowChild(New PatientCalendar(Nothing, gnCurrentPatientId, gnCurrentCaseId))
    End Sub

    Private Sub OpenAlert()
        Dim row() As Object = PickRow("Alerts", "SELECT alert_id, description, status FROM patient_alerts WHERE patient_id = @patient_id ORDER BY alert_id")
        If row IsNot Nothing Then ShowChild(New AlertViewer(gnCurrentPatientId, intNullToEmpty(row(0)), 1))
    End Sub

    Private Sub ShowChild(ByVal frm As Form)
        CenterWindowInTab(frm)
        frm.Show()
    End Sub

    ''' <summary>
    ''' Lists the current patient's rows of sSQL (@patient_id) and returns the one picked, or Nothing.
    ''' </summary>
    Private Function PickRow(ByVal sTitle As String, ByVal sSQL As String) As Object()
        Dim aRows As List(Of Object()) = ReadRows(gDBConnection1, sSQL, Prm("@patient_id", gnCurrentPatientId))
        Dim lb As New ListBox
        Dim pbOk As New Button
        Dim n As Integer = -1
        If aRows.Count = 0 Then
            MessageBox.Show("There is nothing to open for this patient.", sTitle)
            Return Nothing
        End If
        For Each row As Object() In aRows
            lb.Items.Add(String.Join("   ", row.Select(Function(o) If(TypeOf o Is Date, CDate(o).ToShortDateString, sNullToEmpty(o)))))
        Next
        Using frm As New Form
            lb.Dock = DockStyle.Fill
            lb.SelectedIndex = 0
            pbOk.Text = "Open"
            pbOk.Dock = DockStyle.Bottom
            pbOk.DialogResult = DialogResult.OK
            AddHandler lb.DoubleClick, Sub() frm.DialogResult = DialogResult.OK
            frm.Text = sTitle
            frm.AcceptButton = pbOk
            frm.StartPosition = FormStartPosition.CenterParent
            frm.Controls.AddRange(New Control() {lb, pbOk})
            If frm.ShowDialog(Me) = DialogResult.OK Then n = lb.SelectedIndex
        End Using
        Return If(n < 0, Nothing, aRows(n))
    End Function

End Class
