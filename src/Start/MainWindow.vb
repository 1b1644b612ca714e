Imports melralin.solutions.globals.swglobals

''' <summary>
''' The MDI main window: pick a patient, then open that patient's screens. The current patient is
''' shown in the title.
''' </summary>
Public Class MainWindow
    Inherits Form

    ''' <summary>
    ''' Stays disabled until PatientPicked runs, because every item under it works on the current
    ''' patient held in gnCurrentPatientId.
    ''' </summary>
    Private mnuOpen As New ToolStripMenuItem("&Open")
    ''' <summary>
    ''' Kept for the title and for reopening PatientEdit with the picked patient's name; empty until
    ''' the first pick.
    ''' </summary>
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
        mnuOpen.DropDownItems.Add("Appointment Pa&yment...", Nothing, AddressOf OpenAppointmentPayment)
        mnuOpen.DropDownItems.Add("Mem&bership Bill Payment...", Nothing, AddressOf OpenMembershipBill)
        ' PatientPicked enables it; until then no patient has been made current by this window.
        mnuOpen.Enabled = False
        ms.Items.AddRange(New ToolStripItem() {mnuPatient, mnuOpen})
        IsMdiContainer = True
        Controls.Add(ms)
        MainMenuStrip = ms
        Bounds = Screen.PrimaryScreen.WorkingArea
        Text = "Patients"
    End Sub

    Public Function FindPatient() As PatientSearch
        ' MainMenu mode makes the search pass PatientFromMenu as True, so a pick here also opens
        ' the patient screen through PatientPicked.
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
        ' Latest case by highest id; for a patient with no cases MAX gives NULL, which goes
        ' through intNullToEmpty. PatientId is used directly because gnCurrentPatientId still
        ' holds the previous patient here.
        gnCurrentCaseId = intNullToEmpty(ReadValue(gDBConnection1, "SELECT MAX(case_id) FROM cases WHERE patient_id = @patient_id", Prm("@patient_id", PatientId)))
        gnCurrentPatientId = PatientId
        ' The search always passes 0, so a pick from it clears any earlier visit, and OpenImage
        ' then falls back to the latest visit.
        gnCurrentVisitId = CurrentVisitId
        _PatientName = PatientName
        Text = "Patients - " & PatientName
        mnuOpen.Enabled = True
        ' Only callers passing True open the patient screen; other callers just change the current
        ' patient and the title.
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
        ' Newest case first; PickRow supplies @patient_id, and column 0 is the case id handed to
        ' ShowCase.
        Dim row() As Object = PickRow("Cases", "SELECT case_id, case_description, status FROM cases WHERE patient_id = @patient_id ORDER BY case_id DESC")
        If row IsNot Nothing Then ShowCase(intNullToEmpty(row(0)))
    End Sub

    Private Sub NewCase()
        ShowCase(0)
    End Sub

    Private Sub ShowCase(ByVal nCaseId As Integer)
        Dim pce As New PatientCasesEdit(gnCurrentPatientId, nCaseId)
        ' A PatientSelected from the case screen runs PatientPicked again, which recomputes
        ' gnCurrentCaseId as the newest case.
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
        ' Column 3 is the file path and column 0 the image id; all four columns are shown in the
        ' picker.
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
        ' E.g. with gnCurrentVisitId 0 and visits 40 and 52 for this patient, visit 52 is used.
        If nVisitId = 0 Then nVisitId = intNullToEmpty(ReadValue(gDBConnection1, "SELECT MAX(visit_id) FROM visits WHERE patient_id = @patient_id", Prm("@patient_id", gnCurrentPatientId)))
        ' The bytes are read into memory first, so the Image does not hold the file open as
        ' Image.FromFile would.
        ShowChild(New PatientImagesMockup(gnCurrentPatientId, intNullToEmpty(row(0)), Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(sPath))), "", nVisitId))
    End Sub

    Private Sub OpenForms()
        ShowChild(New PatientForms(gnCurrentPatientId))
    End Sub

    Private Sub OpenMiscNote()
        ' Column 2 is the note's own case, so an older note opens under that case rather than the
        ' current one; column 0 is the note id.
        Dim row() As Object = PickRow("Misc Notes", "SELECT note_id, note_dt, case_id FROM patient_misc_notes WHERE patient_id = @patient_id ORDER BY note_dt DESC")
        If row IsNot Nothing Then ShowChild(New PatientMiscEdit(gnCurrentPatientId, intNullToEmpty(row(2)), intNullToEmpty(row(0)), 0))
    End Sub

    Private Sub NewMiscNote()
        ' A new note goes to gnCurrentCaseId, the latest case found by PatientPicked.
        ShowChild(New PatientMiscEdit(gnCurrentPatientId, gnCurrentCaseId, 0, 0))
    End Sub

    Private Sub OpenCalendar()
        ShowChild(New PatientCalendar(Nothing, gnCurrentPatientId, gnCurrentCaseId))
    End Sub

    ''' <summary>
    ''' The patient's alerts, the alerts of the patient's cases (opened by the negated id) and the
    ''' signed-in employee's staff alerts (type 2).
    ''' </summary>
    Private Sub OpenAlert()
        ' The three SELECTs return four columns in the same order, as UNION ALL needs; the fourth
        ' is a literal tag read back below. The staff part filters on @employee_id only, so it
        ' lists the same staff alerts for every patient; PickRow appends @patient_id after it.
        Dim row() As Object = PickRow("Alerts", "SELECT alert_id, description, status, 'Patient' FROM patient_alerts WHERE patient_id = @patient_id " &
            "UNION ALL SELECT a.alert_id, a.description, c.case_description, 'Case' FROM case_alerts a, cases c WHERE a.case_id = c.case_id AND c.patient_id = @patient_id " &
            "UNION ALL SELECT alert_id, description, NULL, 'Staff' FROM employee_alerts WHERE employee_id = @employee_id", Prm("@employee_id", gnEmployeeId))
        If row Is Nothing Then Return
        Dim nAlertId As Integer = intNullToEmpty(row(0))
        Select Case sNullToEmpty(row(3))
            ' E.g. case alert 7 opens as AlertViewer(patient id, -7, 1), while patient alert 7
            ' opens with 7.
            Case "Case" : ShowChild(New AlertViewer(gnCurrentPatientId, -nAlertId, 1))
            Case "Staff" : ShowChild(New AlertViewer(gnEmployeeId, nAlertId, 2))
            Case Else : ShowChild(New AlertViewer(gnCurrentPatientId, nAlertId, 1))
        End Select
    End Sub

    ''' <summary>The payment for one of the patient's appointments, with its visit's charges.</summary>
    Private Sub OpenAppointmentPayment()
        Dim row() As Object = PickRow("Appointments", "SELECT appointment_id, start_dt, subject, case_id FROM appointments WHERE patient_id = @patient_id ORDER BY start_dt DESC")
        If row Is Nothing Then Return
        ' Column 3 is the appointment's case and column 0 its id; the zeros stand where
        ' OpenMembershipBill passes a bill id and an amount.
        Dim rf As New PatientPayment(gnCurrentPatientId, intNullToEmpty(row(3)), 0, 0, intNullToEmpty(row(0)), False, False)
        AddHandler rf.Populate, AddressOf PopulateHistories
        ShowChild(rf)
    End Sub

    ' an open transaction history reloads after a payment, as when the history opened it
    Private Sub PopulateHistories()
        ' OfType keeps only history windows among this window's MDI children; with none open the
        ' loop does nothing.
        For Each frm As PatientFeeHistory In MdiChildren.OfType(Of PatientFeeHistory)()
            frm.Populate()
        Next
    End Sub

    ''' <summary>The payment of one of the patient's unpaid membership bills, for what is still due.</summary>
    Private Sub OpenMembershipBill()
        ' The third column is the balance, ISNULL counting a missing amount as 0: due 120 with
        ' paid NULL gives 120. A NULL status counts as unpaid through ISNULL(b.status, '').
        Dim row() As Object = PickRow("Membership Bills", "SELECT b.patient_membership_bill_id, m.description, ISNULL(b.amt_due, 0) - ISNULL(b.amt_paid, 0), b.patient_membership_id " &
            "FROM patient_membership_bill b, patient_membership pm, membership m WHERE b.patient_membership_id = pm.patient_membership_id AND pm.membership_id = m.membership_id " &
            "AND pm.patient_id = @patient_id AND ISNULL(b.status, '') <> 'Paid' ORDER BY b.patient_membership_bill_id")
        If row Is Nothing Then Return
        ' Column 3 is the membership, column 0 the bill and column 2 the balance passed as the
        ' amount.
        ShowChild(New PatientPayment(gnCurrentPatientId, intNullToEmpty(row(3)), intNullToEmpty(row(0)), decNullToZero(row(2))))
    End Sub

    Private Sub ShowChild(ByVal frm As Form)
        CenterWindowInTab(frm)
        frm.Show()
    End Sub

    ''' <summary>
    ''' Lists the current patient's rows of sSQL (@patient_id, and the other parameters given) and
    ''' returns the one picked, or Nothing.
    ''' </summary>
    Private Function PickRow(ByVal sTitle As String, ByVal sSQL As String, ByVal ParamArray prms() As SqlClient.SqlParameter) As Object()
        ' @patient_id is appended after the caller's parameters, so every query here can use it;
        ' all rows are read before any dialog is built.
        Dim aRows As List(Of Object()) = ReadRows(gDBConnection1, sSQL, prms.Concat({Prm("@patient_id", gnCurrentPatientId)}).ToArray)
        Dim lb As New ListBox
        Dim pbOk As New Button
        Dim n As Integer = -1
        ' With no rows the dialog is skipped and callers get Nothing, the same as on cancel.
        If aRows.Count = 0 Then
            MessageBox.Show("There is nothing to open for this patient.", sTitle)
            Return Nothing
        End If
        For Each row As Object() In aRows
            ' One line per row: dates as short dates, other values through sNullToEmpty, joined by
            ' three spaces; e.g. 12, Back pain, Open gives "12   Back pain   Open".
            lb.Items.Add(String.Join("   ", row.Select(Function(o) If(TypeOf o Is Date, CDate(o).ToShortDateString, sNullToEmpty(o)))))
        Next
        Using frm As New Form
            lb.Dock = DockStyle.Fill
            ' Preselects the first row, so Enter or Open at once takes the top row in the query's
            ' order.
            lb.SelectedIndex = 0
            pbOk.Text = "Open"
            pbOk.Dock = DockStyle.Bottom
            pbOk.DialogResult = DialogResult.OK
            ' Setting DialogResult on a modal form closes it, so a double-click acts like the Open
            ' button.
            AddHandler lb.DoubleClick, Sub() frm.DialogResult = DialogResult.OK
            frm.Text = sTitle
            frm.AcceptButton = pbOk
            frm.StartPosition = FormStartPosition.CenterParent
            frm.Controls.AddRange(New Control() {lb, pbOk})
            ' Closing the dialog any other way leaves n at -1, which returns Nothing.
            If frm.ShowDialog(Me) = DialogResult.OK Then n = lb.SelectedIndex
        End Using
        ' Items were added in the order of aRows, so the list index is the row index.
        Return If(n < 0, Nothing, aRows(n))
    End Function

End Class
