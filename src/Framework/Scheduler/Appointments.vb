Imports melralin.solutions.globals
Imports melralin.solutions.swdbhelper

Namespace Global.SchedulerShared

    ''' <summary>
    ''' The appointment window: shows an appointment of the appointments table; opened with a
    ''' scheduler appointment it edits the times, subject and notes, saves them and raises
    ''' PopulateExternalList.
    ''' </summary>
    Public Class Appointments
        Inherits Form

        ''' <summary>
        ''' Raised only after a successful save, once the database row and the scheduler appointment
        ''' both hold the new values; closing without saving raises nothing.
        ''' </summary>
        Public Event PopulateExternalList()

        Private ReadOnly _AppointmentId As Integer
        ''' <summary>
        ''' Set only by the scheduler constructor. Save is visible only then, so _Appt is present
        ''' whenever pbSave_Click can run.
        ''' </summary>
        Private ReadOnly _Appt As C1.C1Schedule.Appointment
        Private ReadOnly lblDetails As New Label With {.Location = New Point(10, 10), .Size = New Size(440, 40)}
        Private ReadOnly dtpStart As New DateTimePicker With {.Format = DateTimePickerFormat.Custom, .CustomFormat = "MM/dd/yyyy hh:mm tt", .Enabled = False}
        Private ReadOnly dtpEnd As New DateTimePicker With {.Format = DateTimePickerFormat.Custom, .CustomFormat = "MM/dd/yyyy hh:mm tt", .Enabled = False}
        Private ReadOnly txtSubject As New TextBox With {.ReadOnly = True}
        Private ReadOnly txtBody As New TextBox With {.ReadOnly = True, .Multiline = True, .ScrollBars = ScrollBars.Vertical, .Height = 100}
        Private WithEvents pbSave As New Button With {.Text = "Save", .Location = New Point(290, 250), .Visible = False}
        Private WithEvents pbClose As New Button With {.Text = "Close", .Location = New Point(375, 250)}

        ''' <summary>Shows the appointment.</summary>
        Public Sub New(ByVal nAppointmentId As Integer)
            ' Kept for the UPDATE in pbSave_Click, so a save targets the row this window was
            ' opened for.
            _AppointmentId = nAppointmentId
            Text = "Appointment"
            ClientSize = New Size(460, 285)
            Controls.AddRange(New Control() {lblDetails, pbSave, pbClose})
            Dim y As Integer = 60
            Dim aCaptions() As String = {"Start", "End", "Subject", "Notes"}
            Dim aControls() As Control = {dtpStart, dtpEnd, txtSubject, txtBody}
            ' Each caption and control pair is stacked downward from y = 60. A control's height
            ' plus 6 pixels sets the next row's top, so txtBody's height of 100 takes 106 pixels
            ' of the column.
            For i As Integer = 0 To 3
                Controls.Add(New Label With {.Text = aCaptions(i), .Location = New Point(10, y + 3), .Width = 60})
                Dim ctl As Control = aControls(i)
                ctl.Location = New Point(75, y)
                ctl.Width = 375
                Controls.Add(ctl)
                y += ctl.Height + 6
            Next
            Dim aRows As List(Of Object()) = ReadRows(gDBConnection1, "SELECT a.start_dt, a.end_dt, a.subject, a.body, v.description, p.first_name, p.last_name, t.description, s.description " &
                "FROM appointments a LEFT OUTER JOIN visit_type v ON a.visit_type_id = v.visit_type_id LEFT OUTER JOIN providers p ON a.provider_id = p.provider_id " &
                "LEFT OUTER JOIN service_type t ON a.service_type_id = t.service_type_id LEFT OUTER JOIN appointment_status s ON a.status_id = s.status_id WHERE a.appointment_id = @appointment_id",
                Prm("@appointment_id", nAppointmentId))
            ' With no matching row, the fields keep their defaults and the details label stays
            ' blank, but the window still opens.
            If aRows.Count = 0 Then Exit Sub
            Dim aRow As Object() = aRows(0)
            dtpStart.Value = dtNullToEmpty(aRow(0))
            dtpEnd.Value = dtNullToEmpty(aRow(1))
            txtSubject.Text = sNullToEmpty(aRow(2))
            txtBody.Text = sNullToEmpty(aRow(3))
            lblDetails.Text = "Visit type: " & sNullToEmpty(aRow(4)) & "    Provider: " & sNullToEmpty(aRow(5)) & " " & sNullToEmpty(aRow(6)) & vbCrLf &
                              "Service: " & sNullToEmpty(aRow(7)) & "    Status: " & sNullToEmpty(aRow(8))
        End Sub

        ''' <summary>Edits the scheduler's appointment.</summary>
        Public Sub New(ByVal action As SchedulerAction, ByVal scheduler As C1.Win.C1Schedule.C1Schedule, ByVal appt As C1.C1Schedule.Appointment, ByVal bFlag As Boolean)
            ' The database read runs first and fills the details label. The scheduler's own start,
            ' end, subject and body then replace the editable fields, so the appointment object's
            ' values are what the user sees and edits.
            Me.New(appt.Key)
            _Appt = appt
            dtpStart.Value = appt.Start
            dtpEnd.Value = appt.End
            txtSubject.Text = appt.Subject
            txtBody.Text = appt.Body
            ' Only this constructor enables the fields and shows Save; the id-only constructor
            ' leaves the window read-only.
            dtpStart.Enabled = True
            dtpEnd.Enabled = True
            txtSubject.ReadOnly = False
            txtBody.ReadOnly = False
            pbSave.Visible = True
        End Sub

        Private Sub pbSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbSave.Click
            ' An end equal to the start passes. Only an end earlier than the start stops the save,
            ' and the window stays open.
            If dtpEnd.Value < dtpStart.Value Then
                MessageBox.Show("The appointment cannot end before it starts.")
                Exit Sub
            End If
            ' The row is written before the scheduler object is touched. If the UPDATE throws, the
            ' appointment in the scheduler keeps its old values and no event is raised.
            dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, "UPDATE appointments SET start_dt = @start_dt, end_dt = @end_dt, subject = @subject, body = @body WHERE appointment_id = @appointment_id",
                Prm("@start_dt", dtpStart.Value), Prm("@end_dt", dtpEnd.Value), Prm("@subject", txtSubject.Text),
                Prm("@body", txtBody.Text), Prm("@appointment_id", _AppointmentId))
            _Appt.Start = dtpStart.Value
            _Appt.End = dtpEnd.Value
            _Appt.Subject = txtSubject.Text
            _Appt.Body = txtBody.Text
            RaiseEvent PopulateExternalList()
            Close()
        End Sub

        Private Sub pbClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbClose.Click
            Close()
        End Sub

    End Class

End Namespace
