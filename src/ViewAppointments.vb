' Lists one patient's appointments in a grid and lets the user open, remove, print, link or move
' the selected ones to another case. Populate builds a single SQL query from the patient id, the
' optional case filter, the view mode in cmbView and the optional date range, then refills the
' grid; the control events call it again after each change. The constructor fills both combos, and
' LoadComplete sets up the date pickers, fills the grid and then clears bLoading, which keeps the
' combo events from repopulating while the form is still being set up. The class-level
' aAppointmentId list is shared: pbSwitchCase_Click fills it and SwitchCase reads it later, when
' PatientCaseCopy raises its CopyCase event.
Imports Melralin.Solutions.globals.swglobals
Imports Melralin.Solutions.swdbhelper

Public Class ViewAppointments
    ''' <summary>
    ''' Patient whose appointments are shown; set once in the constructor and used in every query
    ''' and in the audit rows written on removal.
    ''' </summary>
    Dim _PatientId As Integer
    ''' <summary>
    ''' Case filter for Populate, where 0 means all cases; cmbCase_SelectedIndexChanged sets it from
    ''' aCmbCases.
    ''' </summary>
    Dim _CaseId As Integer
    ''' <summary>
    ''' Case id received from PatientCaseCopy, stored by SwitchCase before it updates the
    ''' appointments.
    ''' </summary>
    Dim SwitchCaseId As Integer
    ''' <summary>
    ''' Stays True until LoadComplete has run, so the cmbView and cmbCase change events raised while
    ''' the controls are filled do not call Populate.
    ''' </summary>
    Dim bLoading As Boolean = True
    ''' <summary>
    ''' Records whether cbSelectAll last checked or unchecked the rows; cbSelectAll_CheckedChanged
    ''' toggles on this flag rather than on the box's own state.
    ''' </summary>
    Dim bAllRowsSelected As Boolean = False
    ''' <summary>
    ''' Ids of the checked grid rows. It is kept at class level because SwitchCase runs later from
    ''' the PatientCaseCopy event and needs the ids gathered in pbSwitchCase_Click.
    ''' </summary>
    Dim aAppointmentId As New ArrayList
    ''' <summary>
    ''' case_id values in the same order as the items in cmbCase, so cmbCase.SelectedIndex indexes
    ''' straight into it; the trailing blank combo item has no entry here.
    ''' </summary>
    Dim aCmbCases As New ArrayList

    ''' <summary>
    ''' Both combos are filled while bLoading is still True, so their change events do not query
    ''' yet; the grid itself is first filled in LoadComplete.
    ''' </summary>
    Public Sub New(ByVal pnPatientId As Integer)
        MyBase.New()

        InitializeComponent()
        ' Must be set before loadCaseCombo, whose query filters on the patient id.
        _PatientId = pnPatientId
        cmbView.LoadComboBox()
        loadCaseCombo()
    End Sub

    ''' <summary>
    ''' Sets both pickers to short-date format and disables them until cbUseDates is checked, fills
    ''' the grid, and only then clears bLoading so that later combo changes refresh the list.
    ''' </summary>
    Public Overrides Function LoadComplete(ByVal bnew As Boolean) As Boolean

        dtpFromDate.bInitializing = False
        dtpFromDate.bStayFalse = False
        dtpFromDate.Format = DateTimePickerFormat.Short
        dtpFromDate.bSkipValueChangedFormating = True

        dtpToDate.bInitializing = False
        dtpToDate.bStayFalse = False
        dtpToDate.Format = DateTimePickerFormat.Short
        dtpToDate.bSkipValueChangedFormating = True

        ' The date range only applies when cbUseDates is checked, and cbUseDates_CheckedChanged
        ' enables the pickers again.
        dtpToDate.Enabled = False
        dtpFromDate.Enabled = False

        Populate()
        bLoading = False
    End Function

    ''' <summary>
    ''' Rebuilds the grid from scratch on every call. Filters stack: patient always, case when
    ''' _CaseId &gt; 0, today-relative view from cmbView, and the date range when cbUseDates is
    ''' checked.
    ''' </summary>
    Public Sub Populate()
        Dim row As C1.Win.C1FlexGrid.Row

        ' Keeps row 0, the header, and drops every data row; with only the header present the
        ' count to remove is 0.
        fgAppointmentList.Rows.RemoveRange(1, fgAppointmentList.Rows.Count - 1)

        Dim sSql As String
        Dim rd As SqlClient.SqlDataReader

        sSql = " SELECT a.appointment_id, a.start_dt, a.end_dt, a.body AS comments, a.case_id, b.description, " _
             & " c.first_name, c.last_name, d.description AS apptdesc, c.provider_id, e.description AS servdesc " _
             & " FROM appointments a " _
             & " INNER JOIN visit_type b ON a.visit_type_id = b.visit_type_id" _
             & " INNER JOIN providers c ON a.provider_id = c.provider_id " _
             & " LEFT OUTER JOIN appointment_status d ON a.status_id = d.status_id " _
             & " INNER JOIN service_type e ON a.service_type_id = e.service_type_id" _
             & " WHERE a.patient_id = " & _PatientId.ToString
        If _CaseId > 0 Then
            sSql &= " and a.case_id = " & _CaseId.ToString & " "
        End If
        ' The "u" format starts with yyyy-MM-dd, so the first 10 characters are today's date and
        ' compare as midnight. Index 0 keeps appointments from midnight today on, index 1 those up
        ' to midnight today, so today's later appointments show only under index 0. Any other
        ' index adds no date filter.
        If cmbView.SelectedIndex = 0 Then
            sSql &= " and start_dt >= '" & Now.ToString("u").Substring(0, 10) & "' "
        ElseIf cmbView.SelectedIndex = 1 Then
            sSql &= " and start_dt <= '" & Now.ToString("u").Substring(0, 10) & "' "
        End If

        ' The upper bound is the day after the To date, so an appointment at any time on the To
        ' day still falls inside the inclusive BETWEEN.
        If cbUseDates.Checked = True Then
            sSql &= " and start_dt between '" & dtpFromDate.Value.ToString("u").Substring(0, 10) _
                & "' and '" & dtpToDate.Value.AddDays(1).ToString("u").Substring(0, 10) & "' "
            sSql &= " order by start_dt "
        Else
            ' The past view lists newest first; every other view and the date range list oldest
            ' first.
            If cmbView.SelectedIndex = 1 Then
                sSql &= " order by start_dt desc "
            Else
                sSql &= " order by start_dt "
            End If
        End If

        rd = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSql)
        Do While rd.Read = True
            ' Columns by position: 0 appointment id, 1 the check box read by remove and switch, 2
            ' display date, 3 visit type, 4 provider name, 5 status. The named columns keep raw
            ' values reused for the audit text and the printed report.
            row = fgAppointmentList.Rows.Add
            row(0) = intNullToEmpty(rd("appointment_id"))
            ' Shows the weekday abbreviation, then the short date and short time in the current
            ' culture.
            row(2) = dtNullToEmpty(rd("start_dt")).ToString("ddd") & ", " _
                    & dtNullToEmpty(rd("start_dt")).ToShortDateString & " " _
                    & dtNullToEmpty(rd("start_dt")).ToShortTimeString
            row(3) = sNullToEmpty(rd("description"))
            row(4) = sNullToEmpty(rd("first_name")) & " " & sNullToEmpty(rd("last_name"))
            row(5) = sNullToEmpty(rd("apptdesc"))
            row("ProviderId") = intNullToEmpty(rd("provider_id"))
            row("ServiceType") = sNullToEmpty(rd("servdesc"))
            ' The "u" string cut to 19 characters drops the trailing Z, leaving yyyy-MM-dd
            ' HH:mm:ss.
            row("StartTime") = dtNullToEmpty(rd("start_dt")).ToString("u").Substring(0, 19)
            row("EndTime") = dtNullToEmpty(rd("end_dt")).ToString("u").Substring(0, 19)
            row("Comments") = sNullToEmpty(rd("comments"))
            row("CaseId") = intNullToEmpty(rd("case_id"))
            ' Completed and Cancelled rows take grid styles of the same names. A row with no
            ' status whose start has already passed shows "Missed" in the status column, though
            ' the database status stays null; pbRemove_Click treats "" and "Missed" alike.
            If sNullToEmpty(rd("apptdesc")) = "Completed" Then
                row.Style = fgAppointmentList.Styles("Completed")
            ElseIf sNullToEmpty(rd("apptdesc")) = "Cancelled" Then
                row.Style = fgAppointmentList.Styles("Cancelled")
            ElseIf sNullToEmpty(rd("apptdesc")) = Nothing Then
                If dtNullToEmpty(rd("start_dt")) < Now Then
                    row(5) = "Missed"
                End If
            End If
        Loop
        rd.Close()
    End Sub

    ''' <summary>
    ''' Skipped during loading, because LoadComplete runs the first Populate itself.
    ''' </summary>
    Private Sub cmbView_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbView.SelectedIndexChanged
        If bLoading = False Then
            Populate()
        End If
    End Sub

    ''' <summary>
    ''' Reads the selected appointment together with its patient and case fields and builds a
    ''' C1Schedule appointment in gScheduler's storage. An appointment whose day is before today is
    ''' removed from storage again and opened through the id-only Appointments constructor; any
    ''' other is opened for editing on the built object.
    ''' </summary>
    Private Sub pbApptDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbApptDetails.Click
        If fgAppointmentList.Row > 0 Then
            Dim newappt As C1.C1Schedule.Appointment = Nothing
            Dim sProperties As String = ""
            Dim aAppt As SchedulerGlobals.globals.StructAppointmentDetails
            Dim bApptLoaded As Boolean
            Dim nProviderId As Integer = 0
            Dim nLabelId As Integer = 0
            Dim nCategoryId As Integer = 0
            bApptLoaded = False

            ' The inner joins through cases mean that an appointment without a matching case row
            ' returns nothing, so bApptLoaded stays False and no form opens.
            Dim sSql As String = "select body,end_dt,start_dt,visit_type_id,subject,properties,appointment_id, " _
                               & "service_type_id, reminder, status_id, a.provider_id,payment_id, " _
                               & " p.phone_1, confirmed, ext_event_id, p.general_note, reminder_sent, a.office_id, c.ins1_verification_status, " _
                               & "c.ins2_verification_status, c.ins3_verification_status, c.insurance_id, c.insurance_id2, c.insurance_id3, " _
                               & "p.patient_id, c.case_id, " _
                               & " p.date_of_birth " _
                               & " from appointments a, patient p, cases c " _
                               & " where a.case_id = c.case_id AND a.patient_id=c.patient_id AND a.patient_id=p.patient_id And " _
                               & " a.appointment_id = " & fgAppointmentList.Item(fgAppointmentList.RowSel, 0).ToString

            Dim rd As SqlClient.SqlDataReader
            rd = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSql)
            If rd.Read = True Then
                bApptLoaded = True
                nLabelId = intNullToEmpty(rd("visit_type_id"))
                ' A null or zero visit type, provider or service type becomes id 1, so the label,
                ' contact and category lookups below never receive 0.
                If nLabelId = 0 Then nLabelId = 1

                nProviderId = intNullToEmpty(rd("provider_id"))
                If nProviderId = 0 Then nProviderId = 1

                nCategoryId = intNullToEmpty(rd("service_type_id"))
                If nCategoryId = 0 Then nCategoryId = 1

                ' Keyed by the database id and added to the shared scheduler storage before its
                ' fields are filled.
                newappt = New C1.C1Schedule.Appointment(CInt(rd("appointment_id")))
                newappt.Location = "Return"
                SchedulerGlobals.globals.gScheduler.DataStorage.AppointmentStorage.Appointments.Add(newappt)

                aAppt = New SchedulerGlobals.globals.StructAppointmentDetails
                newappt.Start = dtNullToEmpty(rd("start_dt"))
                newappt.End = dtNullToEmpty(rd("end_dt"))
                ' Ordinal 5 is properties in the select list; the stored property string is
                ' applied first and the recurrence pattern is then cleared.
                If rd.IsDBNull(5) = False Then
                    sProperties = sNullToEmpty(rd("properties"))
                    newappt.SetAppointmentProperties(sProperties)
                    newappt.ClearRecurrencePattern()
                End If

                newappt.Label = SchedulerGlobals.globals.GetLabelCollectionItem(nLabelId, SchedulerGlobals.globals.gScheduler.DataStorage.LabelStorage.Labels)
                newappt.Links.Clear()
                newappt.Links.Add(SchedulerGlobals.globals.GetCollectionItem(nProviderId, SchedulerGlobals.globals.gScheduler.DataStorage.ContactStorage.Contacts))
                newappt.Categories.Clear()
                newappt.Categories.Add(SchedulerGlobals.globals.GetCollectionItem(nCategoryId, SchedulerGlobals.globals.gScheduler.DataStorage.CategoryStorage.Categories))
                newappt.Subject = sNullToEmpty(rd("subject"))
                If newappt.IsRecurring = False Then
                    newappt.Body = sNullToEmpty(rd("body"))
                End If

                ' Ordinal 11 is payment_id; when it is null, PaymentId keeps its default.
                If rd.IsDBNull(11) = False Then
                    aAppt.PaymentId = intNullToEmpty(rd("payment_id"))
                End If

                aAppt.Phone = sNullToEmpty(rd("phone_1"))
                aAppt.ConfirmedStatus = sNullToEmpty(rd("confirmed"))
                aAppt.ExternalId = sNullToEmpty(rd("ext_event_id"))
                aAppt.PatientGeneralNote = sNullToEmpty(rd("general_note"))
                aAppt.ReminderSent = sNullToEmpty(rd("reminder_sent"))
                aAppt.OfficeId = intNullToEmpty(rd("office_id"))

                aAppt.PatientId = intNullToEmpty(rd("patient_id"))
                aAppt.CaseId = intNullToEmpty(rd("case_id"))
                aAppt.DateOfBirth = dtNullToEmpty(rd("date_of_birth"))
                aAppt.RoomAssignment = ""

                ' The fields the scheduler appointment has no place for travel with it in Tag as a
                ' StructAppointmentDetails.
                newappt.Tag = aAppt
                newappt.BusyStatus = New C1.C1Schedule.Status
            End If

            rd.Close()
            If bApptLoaded = True Then
                ' Both sides are yyyy-MM-dd strings, which sort in date order, so only a start day
                ' before today takes this branch; an appointment earlier today counts as current.
                If newappt.Start.ToString("u").Substring(0, 10) < Now.ToString("u").Substring(0, 10) Then
                    SchedulerGlobals.globals.gScheduler.DataStorage.AppointmentStorage.Appointments.Remove(newappt)
                    Dim apptView As New SchedulerShared.Appointments(CInt(fgAppointmentList.Item(fgAppointmentList.RowSel, 0)))
                    CenterWindowInTab(apptView)
                    apptView.Show()
                Else
                    Dim apptDetail = New SchedulerShared.Appointments(SchedulerAction.Edit, SchedulerGlobals.globals.gScheduler, newappt, False)
                    ' The editor's PopulateExternalList event calls Populate, so the grid reflects
                    ' what was saved.
                    AddHandler apptDetail.PopulateExternalList, AddressOf Populate
                    CenterWindowInTab(apptDetail)
                    apptDetail.Show()
                End If
            End If
        Else
            MessageBox.Show("Please select an appointment before proceeding.", "Appointment Details", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Collects the checked rows and stops if any has a status other than blank or "Missed". After
    ''' two confirmations, each appointment is deleted, its links in visits and patient_payment are
    ''' set to null, a sync delete may be queued, and an audit row is written.
    ''' </summary>
    Private Sub pbRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRemove.Click
        Dim bCantDeleteBecauseStatus As Boolean = False

        ' Parallel lists filled at the same index as aAppointmentId for each checked row.
        Dim aVisitType, aServiceType, aProviderName, aProviderId, aStartTime, aEndTime, aComments, aCaseId As New ArrayList
        aAppointmentId.Clear()
        aVisitType.Clear()
        aServiceType.Clear()
        aProviderName.Clear()
        aProviderId.Clear()
        aStartTime.Clear()
        aEndTime.Clear()
        aComments.Clear()
        aCaseId.Clear()
        For Each row As C1.Win.C1FlexGrid.Row In fgAppointmentList.Rows
            If row(1) = True Then
                ' Only rows with no status or the computed "Missed" may be removed.
                If row(5) = "" Or row(5) = "Missed" Then
                    aAppointmentId.Add(row(0))
                    aVisitType.Add(row("VisitType"))
                    aServiceType.Add(row("ServiceType"))
                    aProviderName.Add(row("ProviderName"))
                    aProviderId.Add(row("ProviderId"))
                    aStartTime.Add(row("StartTime"))
                    aEndTime.Add(row("EndTime"))
                    aComments.Add(row("Comments"))
                    aCaseId.Add(row("CaseId"))
                Else
                    bCantDeleteBecauseStatus = True
                    MessageBox.Show("One or more selected appointments have a status. Appointments that have a status can not be removed.", "View Appointments Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Clearing the ids and setting the flag ends the method before any prompt, so
                    ' nothing is removed when even one checked row has a status.
                    aAppointmentId.Clear()
                    Exit For
                End If
            End If
        Next
        If bCantDeleteBecauseStatus = True Then
            Exit Sub
        End If
        If aAppointmentId.Count = 0 Then
            MessageBox.Show("Please select an appointment before proceeding.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If MessageBox.Show("Do you wish to remove all selected appointments?", "Validation", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            If MessageBox.Show("Are you sure you wish to remove all selected appointments? " _
                & "Removed appointments can not be retrieved beyond this point.", "Validation", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                Dim sSql As String
                ' One Try covers the whole loop: an exception stops the remaining ids, those
                ' already handled stay deleted, and the grid is still repopulated afterwards.
                Try
                    Dim i As Integer = 0
                    ' aVisitType..aCaseId are filled in the same order as aAppointmentId, so i picks out
                    ' the grid values of the appointment with id nApptId.
                    For Each nApptId As Integer In aAppointmentId
                        sSql = "Delete from appointments where appointment_id = " & nApptId.ToString
                        dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSql)
                        sSql = "Update visits set appointment_id = null where appointment_id = " & nApptId.ToString
                        dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSql)
                        sSql = "Update patient_payment set appointment_id = null where appointment_id = " & nApptId.ToString
                        dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSql)

                        ' The provider id comes from the grid row at index i and is matched
                        ' against gSyncProviders; when no provider matches, sEmail stays empty and
                        ' is replaced by the fixed string before queuing.
                        If gEnableGoogleSync Then
                            Dim bCanSync As Boolean
                            Dim sEmail As String = String.Empty
                            Dim numEmail As Integer
                            numEmail = CInt(aProviderId(i))
                            For Each sp As SchedulerGlobals.globals.SyncProvider In SchedulerGlobals.globals.gSyncProviders
                                If sp.ProviderId = numEmail Then
                                    bCanSync = sp.bCanSync
                                    sEmail = sp.Email
                                    Exit For
                                End If
                            Next
                            If sEmail = "" Then sEmail = "XXX"
                            SchedulerGlobals.globals.QueueGoogleSyncDelete(sEmail, nApptId.ToString, String.Empty)
                        End If

                        ' Built from the grid values captured before deletion, for example
                        ' "Appointment ID: 42, Visit Type: ..., Comments: ...".
                        Dim sAuditDesc As String = "Appointment ID: " & nApptId.ToString & ", "
                        sAuditDesc += "Visit Type: " + aVisitType(i) + ", "
                        sAuditDesc += "Service Type: " + aServiceType(i) + ", "
                        sAuditDesc += "Provider: " + aProviderName(i) + ", "
                        sAuditDesc += "Start Time: " + aStartTime(i) + ", "
                        sAuditDesc += "End Time: " + aEndTime(i) + ", "
                        sAuditDesc += "Comments: " + aComments(i)
                        AuditInsert(0, _PatientId, CInt(aCaseId(i)), 0, "", sAuditDesc, "appointments", "Deleted Appointment", "D")

                        i += 1
                    Next
                Catch ex As Exception
                    MessageBox.Show("Error! Failed to remove appointment from view appointments window.")
                    MessageBox.Show(ex.ToString)
                End Try

                Populate()
            End If
        End If
        ' Clears the shared id list once the removal is finished or declined, so a later switch
        ' starts from an empty list.
        aAppointmentId.Clear()
        aVisitType.Clear()
        aVisitType = Nothing
        aServiceType.Clear()
        aServiceType = Nothing
        aProviderName.Clear()
        aProviderName = Nothing
        aProviderId.Clear()
        aProviderId = Nothing
        aStartTime.Clear()
        aStartTime = Nothing
        aEndTime.Clear()
        aEndTime = Nothing
        aComments.Clear()
        aComments = Nothing
        aCaseId.Clear()
        aCaseId = Nothing
    End Sub

    ''' <summary>
    ''' The grid itself is handed to the report viewer, and only when it has at least one data row.
    ''' </summary>
    Private Sub pbPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.Click
        If fgAppointmentList.Rows.Count > 1 Then
            Dim NewReport As SchedulerShared.ReportViewer
            NewReport = New SchedulerShared.ReportViewer(SchedulerShared.ReportViewer.ReportType.ViewAppts, _PatientId, 0, 0, Nothing, Nothing, 0, fgAppointmentList, Nothing, 0, 0, 0, 0, 0, 0, Nothing, Nothing)
            CenterWindowInTab(NewReport)
            NewReport.Show()
        End If
    End Sub

    ''' <summary>
    ''' Keeps From no later than To. Moving To here raises its own ValueChanged, which calls
    ''' Populate as well, so one change can query twice.
    ''' </summary>
    Private Sub dtpFromDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFromDate.ValueChanged
        If dtpFromDate.Value > dtpToDate.Value Then dtpToDate.Value = dtpFromDate.Value
        Populate()
    End Sub

    Private Sub dtpToDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpToDate.ValueChanged
        ' Mirror of the From handler: a To date before From pulls From back to the same value.
        If dtpToDate.Value < dtpFromDate.Value Then dtpFromDate.Value = dtpToDate.Value
        Populate()
    End Sub

    ''' <summary>
    ''' Enables or disables the pickers to match the box, then Populate adds or drops the date
    ''' range.
    ''' </summary>
    Private Sub cbUseDates_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbUseDates.CheckedChanged
        If cbUseDates.Checked = True Then
            dtpFromDate.Enabled = True
            dtpToDate.Enabled = True
        Else
            dtpToDate.Enabled = False
            dtpFromDate.Enabled = False
        End If
        Populate()
    End Sub

    ''' <summary>
    ''' Opens LinkVisits for the appointment id of the selected row; it needs at least one data row
    ''' below the header.
    ''' </summary>
    Private Sub pbLinkVisit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbLinkVisit.Click
        If fgAppointmentList.Rows.Count > 1 Then
            Dim NewForm As LinkVisits
            NewForm = New LinkVisits(CInt(fgAppointmentList.Item(fgAppointmentList.RowSel, 0)), _PatientId)
            CenterWindowInTab(NewForm)
            NewForm.Show()
        End If
    End Sub

    ''' <summary>
    ''' Whether rows are checked or unchecked follows bAllRowsSelected rather than the box, and the
    ''' box is then set to match; row 0, the header, is skipped.
    ''' </summary>
    Private Sub cbSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbSelectAll.CheckedChanged
        If bAllRowsSelected = True Then
            For Each row As C1.Win.C1FlexGrid.Row In fgAppointmentList.Rows
                If row.Index > 0 Then
                    row("cb") = False
                End If
            Next
            cbSelectAll.Checked = False
            bAllRowsSelected = False
        Else
            For Each row As C1.Win.C1FlexGrid.Row In fgAppointmentList.Rows
                If row.Index > 0 Then
                    row("cb") = True
                End If
            Next
            cbSelectAll.Checked = True
            bAllRowsSelected = True
        End If
    End Sub

    ''' <summary>
    ''' Gathers the checked ids into aAppointmentId, warns about rows with a status without blocking
    ''' them, and after confirmation opens PatientCaseCopy in switch mode. Its CopyCase event later
    ''' calls SwitchCase with the chosen case id.
    ''' </summary>
    Private Sub pbSwitchCase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSwitchCase.Click
        Dim bAppointmentWithStatus As Boolean = False

        aAppointmentId.Clear()
        For Each row As C1.Win.C1FlexGrid.Row In fgAppointmentList.Rows
            If row(1) = True Then
                aAppointmentId.Add(row(0))
                ' Unlike removal, any non-empty status, "Missed" included, triggers the warning
                ' here.
                If row(5) <> "" Then bAppointmentWithStatus = True
            End If
        Next
        If bAppointmentWithStatus = True Then
            If MessageBox.Show("WARNING: One or more selected appointments have a status. Do you with to continue?", _
                               "Switch Case Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If
        If aAppointmentId.Count = 0 Then
            MessageBox.Show("Please select an appointment before attempting to switch case.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If MessageBox.Show("Do you wish to switch the case on all selected appointments?", "Switch Case Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Dim NewCopyBuilder As PatientCaseCopy
        NewCopyBuilder = New PatientCaseCopy(_PatientId, 0)
        NewCopyBuilder.bSwitchCase = True
        ' aAppointmentId has to keep these ids until CopyCase fires; a remove or switch click made
        ' before then replaces them.
        AddHandler NewCopyBuilder.CopyCase, AddressOf SwitchCase
        NewCopyBuilder.Show()
    End Sub

    ''' <summary>
    ''' Moves every stored appointment to the chosen case, one UPDATE each; the first failure stops
    ''' the rest, and the grid is refreshed either way.
    ''' </summary>
    Private Sub SwitchCase(ByVal CaseId As Integer)
        SwitchCaseId = CaseId
        Dim sSql As String
        Try
            For Each nApptId As Integer In aAppointmentId
                sSql = "update appointments set case_id = " & SwitchCaseId.ToString & " where appointment_id = " & nApptId.ToString
                dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSql)
            Next
        Catch ex As Exception
            MessageBox.Show("Error! Failed to switch case from view appointments window.")
            MessageBox.Show(ex.ToString)
        End Try

        Populate()
    End Sub

    Private Sub loadCaseCombo()
        Dim i As Integer = 0
        Dim rd, rd2 As SqlClient.SqlDataReader
        Dim sSql As String
        Dim sCaseDesc As String
        Dim sExtCaseType As String
        Dim sComboItem As String

        aCmbCases.Clear()
        ' Left joins keep cases that have no type or no visits, and GROUP BY with MIN gives each
        ' case its earliest visit date. The rows come back by case id, highest first.
        sSql = "select a.case_id, b.description case_desc, c.description ext_desc, a.ext_case_type_id, " _
             & "min(d.visit_date) visit_date, case_description " _
             & " from cases a " _
             & " left outer join case_type b on a.case_type_id = b.case_type_id " _
             & " left outer join external_case_type c on a.ext_case_type_id = c.ext_case_type_id " _
             & " left outer join visits d on a.case_id = d.case_id " _
             & " where a.patient_id = " & _PatientId.ToString _
             & " group by a.case_id, b.description, c.description, a.ext_case_type_id, case_description order by 1 desc"
        rd = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSql)
        Do While rd.Read = True
            ' Added at the same position the combo item gets below, which keeps aCmbCases aligned
            ' with cmbCase.
            aCmbCases.Add(rd("case_id"))
            If sNullToEmpty(rd("case_description")) <> "" Then
                sCaseDesc = sNullToEmpty(rd("case_description"))
            Else
                sCaseDesc = sNullToEmpty(rd("case_desc"))
            End If
            sExtCaseType = sNullToEmpty(rd("ext_desc"))
            ' Ordinal 3 is ext_case_type_id. When it is set, a mapped description, if found,
            ' replaces ext_desc; the lookup runs on gDBConnection2 while rd is still open on
            ' gDBConnection1.
            If rd.IsDBNull(3) = False Then
                sSql = "select description from external_case_type_map a, external_case_type b " _
                     & "where a.external_case_type_id = " & rd("ext_case_type_id").ToString _
                     & " and a.case_type_id = b.ext_case_type_id"
                rd2 = dbHelper.ExecuteReader(gDBConnection2, CommandType.Text, sSql)
                If rd2.Read = True Then
                    sExtCaseType = rd2(0).ToString
                End If
                rd2.Close()
            End If

            ' With gRunningQuixote the item reads "external type - case description", leaving out
            ' a description that is blank or "Unknown Type"; otherwise it is the case description
            ' alone.
            If gRunningQuixote = True Then
                sComboItem = sExtCaseType
                If sCaseDesc <> "" And sCaseDesc.Trim <> "Unknown Type" Then
                    sComboItem += " - " & sCaseDesc
                End If
            Else
                sComboItem = sCaseDesc
            End If
            ' A case with visits gets its earliest visit date appended, as in "description,  First
            ' Visit: <date>".
            If dtNullToEmpty(rd("visit_date")) <> Nothing Then
                sComboItem += ",  First Visit: " & CStr(rd("visit_date"))
            End If
            cmbCase.Items.Add(sComboItem)
            i += 1
        Loop
        rd.Close()
        ' The blank last item lets the user clear the filter; it has no aCmbCases entry, and the
        ' change handler checks the text before indexing.
        cmbCase.Items.Add("")
        cmbCase.Text = ""
    End Sub

    ''' <summary>
    ''' A non-blank choice maps SelectedIndex to its case id in aCmbCases, while the blank item
    ''' resets the filter to 0, showing all cases.
    ''' </summary>
    Private Sub cmbCase_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCase.SelectedIndexChanged
        If bLoading = False Then
            _CaseId = 0
            If cmbCase.Text <> "" Then
                _CaseId = aCmbCases(cmbCase.SelectedIndex)
            End If
            Populate()
        End If
    End Sub
End Class
