Imports C1.Win.C1FlexGrid
Imports melralin.solutions.chirowrite.patient
Imports melralin.solutions.globals.swglobals

' The appointment list (ViewAppointments) and the windows it opens, the visit calendar and the alert
' viewer, on the SQL Server stand-in.
Public Class AppointmentTests
    Inherits FormTests

#Region "Helpers"
    ' a patient with cases 1 "Back" and 2 "Neck"
    Private Shared Function NewPatient() As Integer
        ' Both case rows reuse @p0, so the two cases belong to the new patient, and their fixed
        ' ids 1 and 2 are what the tests pass as nCase.
        Dim n As Integer = TestHelpers.NewPatient("Ann", "Appt")
        Exec("INSERT INTO cases (patient_id, case_id, case_description) VALUES (@p0, 1, 'Back'), (@p0, 2, 'Neck')", n)
        Return n
    End Function

    ' an appointment of the seeded visit type, provider (unless given) and service type
    Private Shared Function NewAppt(ByVal nPatient As Integer, ByVal nCase As Integer, ByVal dt As DateTime, Optional ByVal oStatus As Object = Nothing, Optional ByVal nProvider As Integer = 1) As Integer
        ' The end time is the start plus 30 minutes and the body is "Note " plus the key, so each
        ' appointment has its own body. Tests leave oStatus as Nothing for an appointment without
        ' a status, and the removal tests rely on that difference.
        Dim n As Integer = GetKey("appointments", "appointment_id")
        Exec("INSERT INTO appointments (appointment_id, patient_id, case_id, start_dt, end_dt, body, subject, visit_type_id, visit_type, provider_id, status_id, service_type_id) " &
             "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, 'Ann Appt', 1, 'Office Visit', @p6, @p7, 1)", n, nPatient, nCase, dt, dt.AddMinutes(30), "Note " & n, nProvider, oStatus)
        Return n
    End Function

    Private Shared Function NewVisit(ByVal nPatient As Integer, ByVal nCase As Integer, ByVal dt As DateTime) As Integer
        Dim n As Integer = GetKey("visits", "visit_id")
        Exec("INSERT INTO visits (visit_id, patient_id, case_id, visit_date, visit_type_id) VALUES (@p0, @p1, @p2, @p3, 1)", n, nPatient, nCase, dt)
        Return n
    End Function

    Private Shared Function Grid(ByVal f As Form) As C1FlexGrid
        Return Ctl(Of C1FlexGrid)(f, "fgAppointmentList")
    End Function

    Private Shared Function RowOf(ByVal g As C1FlexGrid, ByVal nId As Integer) As Integer
        ' Row 0 is skipped as the header row, and column 0 is matched against the id. First throws
        ' when no row matches, so a lookup also checks that the appointment is listed under the
        ' current view.
        Return g.Rows.Cast(Of Row).First(Function(r) r.Index > 0 AndAlso intNullToEmpty(r(0)) = nId).Index
    End Function
#End Region

    <Fact>
    Public Sub ViewAppointments_OpensAnAppointmentInTheEditorAndSavesIt()
        Dim nPatient As Integer = NewPatient()
        Dim nAppt As Integer = NewAppt(nPatient, 1, Today.AddDays(3).AddHours(9))
        Dim f As ViewAppointments = Show(New ViewAppointments(nPatient))
        Grid(f).Select(RowOf(Grid(f), nAppt), 2)
        Dim ed As SchedulerShared.Appointments = Opened(Of SchedulerShared.Appointments)(Sub() Press(f, "pbApptDetails"))
        ' Single throws unless the editor has exactly one multi-line text box and one button
        ' captioned Save. The new text must reach both appointments.body and the list's Comments
        ' column, so the list has to show the saved value after the editor closes.
        ed.Controls.OfType(Of TextBox).Single(Function(t) t.Multiline).Text = "Bring the x-rays"
        ed.Controls.OfType(Of Button).Single(Function(b) b.Text = "Save").PerformClick()
        Assert.Equal("Bring the x-rays", Value("SELECT body FROM appointments WHERE appointment_id = @p0", nAppt))
        Assert.Equal("Bring the x-rays", Grid(f)(RowOf(Grid(f), nAppt), "Comments"))

        ' an appointment before today opens to be looked at only
        Dim nPast As Integer = NewAppt(nPatient, 1, Today.AddDays(-3).AddHours(9))
        ' The view is switched to index 2 before the past appointment is looked up, since RowOf
        ' throws if the row is not in the grid under the view in use.
        Ctl(Of ComboBox)(f, "cmbView").SelectedIndex = 2
        Grid(f).Select(RowOf(Grid(f), nPast), 2)
        ed = Opened(Of SchedulerShared.Appointments)(Sub() Press(f, "pbApptDetails"))
        ' The editor still opens for the past appointment, but its Save button is hidden.
        Assert.False(ed.Controls.OfType(Of Button).Single(Function(b) b.Text = "Save").Visible)
    End Sub

    <Fact>
    Public Sub ViewAppointments_RemovesAMissedAppointmentWithAuditAndSyncQueue()
        Dim nPatient As Integer = NewPatient()
        Dim nProvider As Integer = GetKey("providers", "provider_id")
        ' calendar_sync 'Y' and a sync_email give this provider the address that the delete entry
        ' in calendar_sync_queue is expected to carry.
        Exec("INSERT INTO providers (provider_id, first_name, last_name, sync_email, calendar_sync) VALUES (@p0, 'Sam', 'Sync', 'sam@clinic.test', 'Y')", nProvider)
        Dim nAppt As Integer = NewAppt(nPatient, 2, Today.AddDays(-2).AddHours(10), Nothing, nProvider)
        ' nKept is a second past appointment that is left unticked, so the test can check that
        ' only ticked rows are removed.
        Dim nKept As Integer = NewAppt(nPatient, 1, Today.AddDays(-1).AddHours(10), Nothing, nProvider)
        Dim nVisit As Integer = NewVisit(nPatient, 2, Today.AddDays(-2))
        ' Linking a visit to the appointment lets the test check that removal clears
        ' visits.appointment_id rather than leaving the visit pointing at a deleted row.
        Exec("UPDATE visits SET appointment_id = @p0 WHERE visit_id = @p1", nAppt, nVisit)
        Dim f As ViewAppointments = Show(New ViewAppointments(nPatient))
        Ctl(Of ComboBox)(f, "cmbView").SelectedIndex = 1
        Dim g As C1FlexGrid = Grid(f)
        ' Under view index 1 a past appointment saved without a status is listed as Missed.
        Assert.Equal("Missed", g(RowOf(g, nAppt), "Status"))
        g(RowOf(g, nAppt), "cb") = True
        ' The global sync flag is saved and put back in Finally, so later tests see the original
        ' value even if the press throws.
        Dim bSync As Boolean = gEnableGoogleSync
        gEnableGoogleSync = True
        Try
            ' Pressing Remove is expected to raise exactly two texts, which Answering answers and
            ' returns.
            Assert.Equal(2, Answering(Sub() Press(f, "pbRemove")).Count)
        Finally
            gEnableGoogleSync = bSync
        End Try
        ' Nothing here means no appointment row is left, while the DBNull.Value check below means
        ' the visit row still exists with its link cleared.
        Assert.Null(Value("SELECT appointment_id FROM appointments WHERE appointment_id = @p0", nAppt))
        Assert.NotNull(Value("SELECT appointment_id FROM appointments WHERE appointment_id = @p0", nKept))
        Assert.Equal(DBNull.Value, Value("SELECT appointment_id FROM visits WHERE visit_id = @p0", nVisit))
        Assert.Equal("sam@clinic.test", Value("SELECT email FROM calendar_sync_queue WHERE appointment_id = @p0 AND action = 'D'", nAppt))
        ' The trailing comma in the LIKE pattern ties the match to this id: for appointment 12,
        ' "Appointment ID: 12,%" does not match a row written for 123. The audit row must carry
        ' case 2, the removed appointment's case.
        Assert.Equal(2, CInt(Value("SELECT case_id FROM audit_trail WHERE patient_id = @p0 AND table_name = 'appointments' AND action = 'D' AND after_text LIKE @p1", nPatient, "Appointment ID: " & nAppt & ",%")))
        ' Two rows are the header row plus nKept.
        Assert.Equal(2, g.Rows.Count)
    End Sub

    <Fact>
    Public Sub ViewAppointments_KeepsAnAppointmentThatHasAStatus()
        Dim nPatient As Integer = NewPatient()
        ' Status id 3 gives the appointment a status, so removal is refused.
        Dim nAppt As Integer = NewAppt(nPatient, 1, Today.AddDays(2).AddHours(9), 3)
        Dim f As ViewAppointments = Show(New ViewAppointments(nPatient))
        Grid(f)(RowOf(Grid(f), nAppt), "cb") = True
        Dim aTexts As List(Of String) = Answering(Sub() Press(f, "pbRemove"))
        ' Single also checks that exactly one text is raised.
        Assert.Contains("have a status", aTexts.Single)
        Assert.NotNull(Value("SELECT appointment_id FROM appointments WHERE appointment_id = @p0", nAppt))
    End Sub

    <Fact>
    Public Sub ViewAppointments_PrintsTheListThroughTheReportViewer()
        Dim nPatient As Integer = NewPatient()
        NewAppt(nPatient, 1, Today.AddDays(4).AddHours(11))
        Dim f As ViewAppointments = Show(New ViewAppointments(nPatient))
        Dim rv As SchedulerShared.ReportViewer = Opened(Of SchedulerShared.ReportViewer)(Sub() Press(f, "pbPrint"))
        Dim sText As String = ReportText(rv)
        Assert.Contains("Patient: Ann Appt", sText)
        Assert.Contains(Today.AddDays(4).ToShortDateString, sText)
        Assert.Contains("Office Visit", sText)
        ' NewAppt defaults to provider 1, which the printed list is expected to show as Pat
        ' Provider.
        Assert.Contains("Pat Provider", sText)
    End Sub

    <Fact>
    Public Sub ViewAppointments_LinksAnAppointmentToAVisitOfItsCase()
        Dim nPatient As Integer = NewPatient()
        Dim nAppt As Integer = NewAppt(nPatient, 1, Today.AddDays(1).AddHours(9))
        Dim nVisit As Integer = NewVisit(nPatient, 1, Today.AddDays(-7))
        NewVisit(nPatient, 1, Today.AddDays(-3))
        ' Two visits are on case 1 and one is on case 2, the other case.
        NewVisit(nPatient, 2, Today.AddDays(-5))
        Dim f As ViewAppointments = Show(New ViewAppointments(nPatient))
        Grid(f).Select(RowOf(Grid(f), nAppt), 2)
        Dim lv As LinkVisits = Opened(Of LinkVisits)(Sub() Press(f, "pbLinkVisit"))
        ' Three rows are the header plus the two case-1 visits, so the case-2 visit must be left
        ' out.
        Assert.Equal(3, Grid(lv).Rows.Count)
        Grid(lv).Select(RowOf(Grid(lv), nVisit), 1)
        Answering(Sub() Press(lv, "pbLinkVisit"))
        Assert.Equal(nVisit, CInt(Value("SELECT visit_id FROM appointments WHERE appointment_id = @p0", nAppt)))
        ' The link must be written on both sides: appointments.visit_id and visits.appointment_id.
        Assert.Equal(nAppt, CInt(Value("SELECT appointment_id FROM visits WHERE visit_id = @p0", nVisit)))
    End Sub

    <Fact>
    Public Sub ViewAppointments_SwitchesTheCaseOfTheTickedAppointments()
        Dim nPatient As Integer = NewPatient()
        Dim nAppt As Integer = NewAppt(nPatient, 1, Today.AddDays(1).AddHours(9))
        Dim nOther As Integer = NewAppt(nPatient, 1, Today.AddDays(2).AddHours(9))
        Dim f As ViewAppointments = Show(New ViewAppointments(nPatient))
        Grid(f)(RowOf(Grid(f), nAppt), "cb") = True
        Dim cc As PatientCaseCopy = Nothing
        ' Opened runs inside Answering, so any text raised while the copy window opens is answered
        ' and the test does not hang.
        Answering(Sub() cc = Opened(Of PatientCaseCopy)(Sub() Press(f, "pbSwitchCase")))
        Assert.Equal("Switch Case", Ctl(Of Button)(cc, "pbCopy").Text)
        Dim lv As ListView = Ctl(Of ListView)(cc, "lvCases")
        For Each it As ListViewItem In lv.Items
            ' Only the item for case 2 is left selected, so the case is switched to 2.
            it.Selected = it.Text = "2"
        Next
        Press(cc, "pbCopy")
        Assert.Equal(2, CInt(Value("SELECT case_id FROM appointments WHERE appointment_id = @p0", nAppt)))
        ' The unticked appointment must keep case 1.
        Assert.Equal(1, CInt(Value("SELECT case_id FROM appointments WHERE appointment_id = @p0", nOther)))
    End Sub

    <Fact>
    Public Sub PatientCalendar_SelectedCaseOnlyLeavesOutTheOtherCases()
        Dim nPatient As Integer = NewPatient()
        NewVisit(nPatient, 1, Today.AddDays(-10))
        NewVisit(nPatient, 2, Today.AddDays(-20))
        ' The third argument is case 1. The patient has a case-1 visit 10 days back and a case-2
        ' visit 20 days back.
        Dim f As PatientCalendar = Show(New PatientCalendar(Nothing, nPatient, 1))
        Dim cal As C1.Win.C1Schedule.C1Calendar = Ctl(Of C1.Win.C1Schedule.C1Calendar)(f, "C1Calendar1")
        Assert.Contains(Today.AddDays(-20), cal.BoldedDates)
        Ctl(Of CheckBox)(f, "cbCurrentCaseOnly").Checked = True
        ' With the box ticked, the bolded dates must be exactly the case-1 date, with the case-2
        ' date gone.
        Assert.Equal({Today.AddDays(-10)}, cal.BoldedDates)
    End Sub

    <Fact>
    Public Sub AlertViewer_ShowsAPatientAlertAndTurnsItOff()
        Dim nPatient As Integer = NewPatient()
        Exec("INSERT INTO patient_alerts (patient_id, alert_id, alert_type_id, description, message_text, occurs, status) VALUES (@p0, 1, 1, 'Balance', 'Ask about the balance', 'Next Time', 'Active')", nPatient)
        Dim f As AlertViewer = Show(New AlertViewer(nPatient, 1, 1))
        Assert.Equal("Ask about the balance", Ctl(Of TextBox)(f, "txtMessage").Text)
        Assert.EndsWith(" - Ann Appt", f.Text)
        ' For this 'Next Time' alert the viewer opens with Off already chosen, and closing the
        ' viewer writes status InActive.
        Assert.True(Ctl(Of RadioButton)(f, "rbOff").Checked)
        f.Close()
        Assert.Equal("InActive", Value("SELECT status FROM patient_alerts WHERE patient_id = @p0 AND alert_id = 1", nPatient))
    End Sub

    <Fact>
    Public Sub AlertViewer_TurningOffACaseAlertLeavesThePatientAlertsOn()
        Dim nPatient As Integer = NewPatient()
        Dim nAlert As Integer = GetKey("case_alerts", "alert_id")
        Exec("INSERT INTO case_alerts (alert_id, case_id, alert_type_id, description, message_text, occurs) VALUES (@p0, 1, 1, 'Re-exam', 'Re-exam due', 'Every Time')", nAlert)
        ' The patient alert deliberately shares its alert_id with the case alert, so turning off
        ' the wrong table would show up as a changed status.
        Exec("INSERT INTO patient_alerts (patient_id, alert_id, alert_type_id, description, message_text, occurs, status) VALUES (@p0, @p1, 1, 'Balance', 'Ask about the balance', 'Every Time', 'Active')", nPatient, nAlert)
        ' Passing the negated id makes the viewer show the case alert's text, as the next assert
        ' checks.
        Dim f As AlertViewer = Show(New AlertViewer(nPatient, -nAlert, 1))
        Assert.Equal("Re-exam due", Ctl(Of TextBox)(f, "txtMessage").Text)
        Ctl(Of RadioButton)(f, "rbOff").Checked = True
        f.Close()
        Assert.Equal("Active", Value("SELECT status FROM patient_alerts WHERE patient_id = @p0 AND alert_id = @p1", nPatient, nAlert))
    End Sub

    <Fact>
    Public Sub AlertViewer_ShowsAStaffAlertOnce()
        TestDatabase.Connect()
        Exec("INSERT INTO employee_alerts (employee_id, alert_id, alert_type_id, description, message_text) VALUES (4242, 7, 1, 'Ann Appt', 'Call the lab')")
        ' With 2 as the third argument the viewer reads employee_alerts, and closing it deletes
        ' the row, so the alert is shown once.
        Dim f As AlertViewer = Show(New AlertViewer(4242, 7, 2))
        Assert.Equal("Call the lab", Ctl(Of TextBox)(f, "txtMessage").Text)
        Assert.EndsWith(" - Ann Appt", f.Text)
        f.Close()
        Assert.Null(Value("SELECT alert_id FROM employee_alerts WHERE employee_id = 4242 AND alert_id = 7"))
    End Sub

    <Fact>
    Public Sub MainWindowOpensCaseAndStaffAlerts()
        Dim nPatient As Integer = NewPatient()
        Dim nAlert As Integer = GetKey("case_alerts", "alert_id")
        Exec("INSERT INTO case_alerts (alert_id, case_id, alert_type_id, description, message_text, occurs) VALUES (@p0, 2, 1, 'Neck re-exam', 'Re-exam the neck', 'Every Time')", nAlert)
        ' The staff alert goes to the logged-in employee and reuses the case alert's id, which is
        ' attached to case 2 of the patient picked below.
        Exec("INSERT INTO employee_alerts (employee_id, alert_id, alert_type_id, description, message_text) VALUES (@p0, @p1, 1, 'Lab call', 'Call the lab back')", gnEmployeeId, nAlert)
        Using mw As New MainWindow
            mw.Show()
            Invoke(mw, "PatientPicked", nPatient, "Appt, Ann", False, 0)
            ' Only one AlertViewer child may be open for each Single call, so the first viewer is
            ' closed before the second alert is picked.
            PickIn(mw, "OpenAlert", "Neck re-exam")
            Assert.Equal("Re-exam the neck", Ctl(Of TextBox)(mw.MdiChildren.OfType(Of AlertViewer).Single, "txtMessage").Text)
            mw.MdiChildren.OfType(Of AlertViewer).Single.Close()
            PickIn(mw, "OpenAlert", "Lab call")
            Assert.Equal("Call the lab back", Ctl(Of TextBox)(mw.MdiChildren.OfType(Of AlertViewer).Single, "txtMessage").Text)
        End Using
    End Sub
End Class
