' Lets the user search either patients (one row per active or status-less case) or guarantors by
' name prefix, show the matches in a list and hand the chosen row to whoever listens to
' InsuredSelected. Typing in either name box or pressing Search re-runs Populate, which builds the
' SQL from the radio-button choice and the two name boxes and refills lvSearchResults. Choosing a
' row (button or double-click) reads fixed sub-item positions that Populate wrote, raises the
' event and closes the form, so the column order in Populate and btnSelect_Click must stay in
' step.
Imports Melralin.Solutions.swdbhelper.dbHelper
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Melralin.Solutions.globals.swglobals

Public Class GetInsured
    Inherits Melralin.Solutions.swfrmStandard.swfrmStandard
    ''' <summary>
    ''' CaseId is the selected case for patient rows and always 0 for guarantor rows.
    ''' </summary>
    Public Event InsuredSelected(ByVal InsuredType As String, ByVal InsuredId As Integer, ByVal PatientName As String, ByVal CaseId As Integer)

    Public Overrides Function LoadComplete(ByVal bnew As Boolean) As Boolean
        txtLastName.Select()
        rbPatient.Checked = True
        ' Nothing converts to False for a Boolean return.
        Return Nothing
    End Function

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Call Populate()
    End Sub

    ''' <summary>
    ''' Sub-items are written in this order: 0 id, 1 last name, 2 display name, 3 birth date, 4
    ''' address, 5 phone, and for patients 6 case description and 7 case id; btnSelect_Click relies
    ''' on positions 0, 1, 2 and 7.
    ''' </summary>
    Private Sub Populate()

        Dim sSearch As String
        Dim iIndex As Integer
        Dim sPatientName As String
        Dim sDOB As String
        Dim reader As SqlDataReader
        Dim sOrderBy As String
        Dim sSql As String
        Dim lvItem As ListViewItem

        iIndex = 0

        lvSearchResults.Items.Clear()
        ' TABLE REFERENCES((patient,cases,case_type),(patient),(patient,guarantor))

        If rbPatient.Checked = True Then
            ' The join yields one row per case, so a patient with two active cases is listed
            ' twice, each with its own case id.
            sSql = "select a.patient_id, " & _
                "last_name, " & _
                "first_name, " & _
                "address_1, " & _
                "address_2, " & _
                "city, " & _
                "state, " & _
                "zip, " & _
                "phone_1, " & _
                "nick_name, " & _
                "middle_initial, " & _
                "b.case_id, " & _
                "b.case_description, " & _
                "c.description, " & _
                "a.date_of_birth " & _
                "from patient a, cases b, case_type c " & _
                "where a.patient_id = b.patient_id and (b.status = 'Active' or b.status is null) and b.case_type_id = c.case_type_id"
        Else
            ' The guarantor query has no WHERE clause yet, which decides how the filter is
            ' prefixed below.
            sSql = "select guarantor_id, " & _
                "last_name, " & _
                "first_name, " & _
                "address_1, " & _
                "address_2, " & _
                "city, " & _
                "state, " & _
                "zip, " & _
                "phone_1, " & _
                "middle_initial, " & _
                "date_of_birth " & _
                "from guarantor "
        End If

        ' Both filters are prefix matches, so "Sm" finds "Smith" and "Smythe".
        If txtLastName.Text <> "" Then
            sSearch = "last_name like '" & FixQuotesForSql(txtLastName.Text.Trim) & "%' "
        End If
        If txtFirstName.Text <> "" Then
            ' sSearch starts as Nothing, so " and " is only added when a last-name filter already
            ' exists.
            If Not sSearch Is Nothing Then
                sSearch = sSearch & " and "
            End If
            sSearch = sSearch & "first_name like '" & FixQuotesForSql(txtFirstName.Text.Trim) & "%' "
        End If

        sOrderBy = " order by last_name, first_name"
        ' Nothing compares equal to "" here, so no filter is appended when both boxes are empty.
        ' With "Sm" and "Jo", the patient query gets " and last_name like 'Sm%'  and first_name
        ' like 'Jo%' " while the guarantor query gets the same text after " where ".
        If sSearch <> "" Then
            If rbPatient.Checked Then
                sSearch = " and " & sSearch
            Else
                sSearch = " where " & sSearch
            End If
        End If

        sSql = sSql & sSearch & sOrderBy

        reader = ExecuteReader(Melralin.Solutions.globals.swglobals.gDBConnection1, CommandType.Text, sSql)
        Try
        While reader.Read

            lvItem = New ListViewItem(CStr(reader(0)))
            ' iIndex flips on every row, shading every second row starting with the second.
            If iIndex = 1 Then
                lvItem.BackColor = Color.LightSteelBlue
                iIndex = 0
            Else
                iIndex = 1
            End If

            lvItem.SubItems.Add(CStr(reader("last_name")))

            sPatientName = sNullToEmpty(reader("first_name"))
            If rbPatient.Checked = True Then
                If sNullToEmpty(reader("nick_name")) <> "" Then
                    ' With "Replace" a nickname such as Bob shows instead of Robert; with
                    ' "Combine" it shows as Robert "Bob"; any other rule value leaves the first
                    ' name alone.
                    If gNickNameRule = "Replace" Then
                        sPatientName = sNullToEmpty(reader("nick_name"))
                    ElseIf gNickNameRule = "Combine" Then
                        sPatientName = sPatientName & " """ & sNullToEmpty(reader("nick_name")) & """"
                    End If
                End If
                If gDisplayMiddleName = True Then
                    If sNullToEmpty(reader("middle_initial")) <> "" Then
                        sPatientName = sPatientName & " " & sNullToEmpty(reader("middle_initial"))
                    End If
                End If
            End If
            sDOB = ""
            ' A year of 1 or less is treated as no birth date and leaves the column blank.
            If dtNullToEmpty(reader("date_of_birth")).Year > 1 Then
                sDOB = dtNullToEmpty(reader("date_of_birth")).ToShortDateString
            End If

            lvItem.SubItems.Add(sPatientName)
            lvItem.SubItems.Add(sDOB)
            lvItem.SubItems.Add(sNullToEmpty(reader("address_1")))
            lvItem.SubItems.Add(sNullToEmpty(reader("phone_1")))
            If rbPatient.Checked = True Then
                ' The case's own description wins; the case type description fills in only when it
                ' is empty.
                If sNullToEmpty(reader("case_description")) <> "" Then
                    lvItem.SubItems.Add(sNullToEmpty(reader("case_description")))
                Else
                    lvItem.SubItems.Add(sNullToEmpty(reader("description")))
                End If
                lvItem.SubItems.Add(CStr(intNullToEmpty(reader("case_id")))).ToString()
            End If

            lvSearchResults.Items.Add(lvItem)

        End While

        Finally
            ' The reader is closed even if a row fails to convert, which matters because every
            ' keystroke opens a new one.
            reader.Close()
        End Try

    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Dim sInsuredType As String

        If rbPatient.Checked = True Then
            sInsuredType = "Patient"
        Else
            sInsuredType = "NonPatient"
        End If

        If lvSearchResults.SelectedItems.Count > 0 Then
            If rbPatient.Checked Then
                ' The name passed on is the display name (possibly with nickname and middle
                ' initial) followed by the last name.
                RaiseEvent InsuredSelected(sInsuredType, CType(lvSearchResults.SelectedItems(0).SubItems(0).Text, Integer), lvSearchResults.SelectedItems(0).SubItems(2).Text & " " & lvSearchResults.SelectedItems(0).SubItems(1).Text, CType(lvSearchResults.SelectedItems(0).SubItems(7).Text, Integer))
            Else
                RaiseEvent InsuredSelected(sInsuredType, CType(lvSearchResults.SelectedItems(0).SubItems(0).Text, Integer), lvSearchResults.SelectedItems(0).SubItems(2).Text & " " & lvSearchResults.SelectedItems(0).SubItems(1).Text, 0)
            End If
            ' The form closes only after listeners have handled the event.
            Me.Close()
        Else
            MessageBox.Show("Please choose a row before pressing Select")
        End If

    End Sub

    Private Sub lvSearchResults_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvSearchResults.DoubleClick
        btnSelect.PerformClick()
    End Sub

    ''' <summary>
    ''' Every key release, including arrows and Shift, re-runs the full query.
    ''' </summary>
    Private Sub txtLastName_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLastName.KeyUp
        Call Populate()
    End Sub

    Private Sub txtFirstName_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFirstName.KeyUp
        Call Populate()
    End Sub


    Private Sub btnNewNonPatient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewNonPatient.Click
        Dim frmEdit As New GuarantorsEdit(0)
        ' When the new guarantor form raises Populate, this list is refreshed so the new record
        ' can appear.
        AddHandler frmEdit.Populate, AddressOf Populate
        CenterMdiWindow(frmEdit)
        frmEdit.Show()
    End Sub

    Private Sub rbPatient_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbPatient.CheckedChanged
        ' The new-guarantor button is usable only while guarantors are being searched.
        btnNewNonPatient.Enabled = False
    End Sub

    Private Sub rbNonPatient_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbNonPatient.CheckedChanged
        btnNewNonPatient.Enabled = True
    End Sub

End Class
