' Shows a patient's visits next to the appointment the form was opened for, and lets the user link
' one of those visits to that appointment. The constructor stores both ids, LoadComplete fills the
' grid through Populate, and the link button reads the visit id from the selected grid row and
' writes it through LinkVisitUpdate. Grid row 0 is the header, so data rows start at index 1.
Option Explicit On 

Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports Microsoft.VisualBasic
Imports melralin.solutions.globals
Imports melralin.solutions.swdbhelper


Public Class LinkVisits
    Inherits Melralin.Solutions.swfrmStandard.swfrmStandard
    ''' <summary>
    ''' Set once in the constructor and used both to filter the query in Populate and as the target
    ''' of the link update.
    ''' </summary>
    Dim _AppointmentId As Integer
    Dim _PatientId As Integer
    ''' <summary>
    ''' Stays True until LoadComplete has run Populate.
    ''' </summary>
    Dim bLoading As Boolean = True

    Sub New(ByVal pnAppointmentId As Integer, ByVal pnPatientId As Integer)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _AppointmentId = pnAppointmentId
        _PatientId = pnPatientId
    End Sub

    Public Overrides Function LoadComplete(ByVal bnew As Boolean) As Boolean
        Populate()
        bLoading = False
    End Function

    Public Sub Populate()
        ' Removes every row after the header row, so repeated calls don't pile up rows; with only
        ' the header present, Count - 1 is 0 and nothing is removed.
        fgAppointmentList.Rows.RemoveRange(1, fgAppointmentList.Rows.Count - 1)
        Dim row As C1.Win.C1FlexGrid.Row
        Dim sSQL As String
        Dim dr As SqlDataReader
        ' Pairs visits with appointments of the same case, keeps only this patient's visits and
        ' the single appointment, newest visit first; each result row repeats that appointment's
        ' start time and visit_type.
        sSQL = "select v.visit_id, v.visit_date, vt.description, a.start_dt, a.visit_type aDesc " & _
                    "from visits v, visit_type vt, appointments a " & _
                    "where v.case_id = a.case_id and v.visit_type_id=vt.visit_type_id and v.patient_id=" & _PatientId.ToString & _
                    " and a.appointment_id=" & _AppointmentId.ToString & _
                    "  order by v.visit_date Desc"

        dr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL)

        Do While dr.Read
            ' Columns are filled as 0 visit id, 1 visit date, 2 visit type description.
            row = fgAppointmentList.Rows.Add()
            row.Item(0) = intNullToEmpty(dr.Item("visit_id"))
            row.Item(1) = dtNullToEmpty(dr.Item("visit_date")).ToShortDateString
            row.Item(2) = sNullToEmpty(dr.Item("description"))
            ' The appointment fields are the same on every row, so overwriting the text box on
            ' each pass leaves one value; when no rows return, it keeps its earlier text.
            txtAppointmentInfo.Text = dtNullToEmpty(dr.Item("start_dt")).ToShortDateString & ", " & _
                                      sNullToEmpty(dr.Item("aDesc"))
        Loop
        dr.Close()
    End Sub

    Private Sub pbApptDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Row 0 is the header, so a value above 0 means a data row is selected.
        If fgAppointmentList.Row > 0 Then

            Dim oAppt As New SchedulerShared.Appointments(fgAppointmentList(fgAppointmentList.RowSel, 0))

            CenterWindowInTab(oAppt)
            oAppt.Show()
        Else
            MessageBox.Show("Please select an appointment before proceeding.", "Appointment Details", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub pbRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim row As C1.Win.C1FlexGrid.Row
        Dim sSQL As String

        Dim alist As New ArrayList
        Dim bSelectedHasStatus As Boolean = False
        alist.Clear()

        ' A row counts as selected when column 1 is True; one selected row with a non-empty column
        ' 5 clears the list and stops the removal, so nothing is deleted.
        For Each row In fgAppointmentList.Rows
            If row.Item(1) = True Then
                If row.Item(5) = "" Then
                    alist.Add(row.Item(0))
                Else
                    bSelectedHasStatus = True
                    MessageBox.Show("One or more selected appointments have a status. Appointments that have a status can not be removed.", "View Appointments Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    alist.Clear()
                    Exit For
                End If
            End If
        Next

        If bSelectedHasStatus Then
            Exit Sub
        Else
            If alist.Count = 0 Then
                MessageBox.Show("Please select an appointment before proceeding.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                ' Two separate Yes answers are needed before any delete runs; No at either prompt
                ' leaves the data untouched.
                If MessageBox.Show("Do you wish to remove all selected appointments?", "Validation", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    If MessageBox.Show("Are you sure you wish to remove all selected appointments? Removed appointments can not be retrieved beyond this point.", "Validation", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        Try
                            Dim i As Integer
                            ' Each id is deleted by its own statement, so an exception stops the
                            ' remaining deletes while earlier ones stay; Populate then refreshes
                            ' the grid either way.
                            For Each i In alist
                                sSQL = "Delete from appointments where appointment_id=" & i.ToString
                                dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSQL)
                            Next
                        Catch ex As Exception
                            MessageBox.Show("Error! Failed to remove appointment from view appointments window.")
                            MessageBox.Show(ex.ToString)
                        End Try

                        Populate()
                    End If
                Else
                    Exit Sub
                End If
            End If
        End If
    End Sub

    Private Sub pbLinkVisit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbLinkVisit.Click
        ' More than one row means at least one visit below the header; column 0 of RowSel holds
        ' the visit id written by Populate.
        If fgAppointmentList.Rows.Count > 1 Then
            If MessageBox.Show("Are you sure you wish to link the selected visit?", "Validation", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                LinkVisitUpdate(fgAppointmentList(fgAppointmentList.RowSel, 0))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the link on both sides: first the appointment, then the visit. The two updates run in
    ''' one transaction. An exception from either shows the message and is not rethrown.
    ''' </summary>
    Private Sub LinkVisitUpdate(ByVal visitId As Integer)
        Try
            Dim sSQL As String
            ' XACT_ABORT ON makes a runtime error roll back the whole transaction, so one table is
            ' never left pointing at the other without the reverse link.
            sSQL = "SET XACT_ABORT ON; BEGIN TRANSACTION; " & _
                   "Update appointments set visit_id =" & visitId.ToString & " where appointment_id=" & _AppointmentId.ToString & "; " & _
                   "Update visits set appointment_id =" & _AppointmentId.ToString & " where visit_id=" & visitId.ToString & "; " & _
                   "COMMIT TRANSACTION;"
            dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSQL)
        Catch ex As Exception
            ' The exception is swallowed here, so the caller gets no sign of failure beyond this
            ' message.
            MessageBox.Show("Error... There was a problem with linking the visit. Code 543")
        End Try
    End Sub

End Class
