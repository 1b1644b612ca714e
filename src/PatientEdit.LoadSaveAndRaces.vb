Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports melralin.solutions.globals.swglobals
Imports melralin.solutions.swdbhelper

Partial Public Class PatientEdit

    ''' <summary>
    ''' Clears the start-date picker's flags, rebuilds the race list and loads the custom questions.
    ''' LoadCustomQuestions converts txtPatientId with CInt, so that box must already hold a number.
    ''' The preferred-contact combo is filled before bLoadComplete is set, which keeps its change
    ''' handler from writing the value back.
    ''' </summary>
    Public Overrides Function LoadComplete(ByVal bnew As Boolean) As Boolean

        dtpStartDt.bInitializing = False
        dtpStartDt.bStayFalse = False

        ' the main race is bound only now, so the additional list is shown again without it
        ShowRaces()
        LoadCustomQuestions()
        ' the preferred contact is kept in the hidden contact_pref box
        cmbPreferedContact.Text = txtContactPref.Text

        ' The cmbRace, cmbPreferedContact and cmbSmsProvider handlers all test this flag. Changes
        ' made while loading therefore neither rebuild lists nor overwrite boxes.
        bLoadComplete = True
        Return True

    End Function

    Public Overrides Function ValidateForm() As Boolean

        ' A name that is empty or only whitespace each adds a message. The function returns True
        ' in every case, so only AddErrorMessage records the problem.
        If txtLastName.Text.Trim = "" Then AddErrorMessage("Please enter a value for the Last Name field.")
        If txtFirstName.Text.Trim = "" Then AddErrorMessage("Please enter a value for the First Name field.")
        Return True

    End Function

    Public Overrides Function SaveComplete() As Boolean

        ' The races are written after the main record is saved. bSavePerformed is what lets
        ' Closing announce the patient.
        SaveRaces()
        bSavePerformed = True
        Return True

    End Function

    Private Sub PatientEdit_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' The event is raised only if a save happened during this form's life. It carries the name
        ' as "Last, First", for example "Lee, Ann".
        If bSavePerformed Then RaiseEvent PatientSelected(CInt(txtPatientId.Text), txtLastName.Text & ", " & txtFirstName.Text, False, VisitId)
    End Sub

    ''' <summary>
    ''' The patient's id, or 0 (after a message) while a new patient is not saved yet.
    ''' </summary>
    Private Function SavedPatientId() As Integer
        If bNew Then
            MessageBox.Show("Please save the new patient first.", Me.Text)
            Return 0
        End If
        Return CInt(txtPatientId.Text)
    End Function

#Region " Races "

    ''' <summary>
    ''' The races come back sorted. races1 keeps their joined baseline, such as "Asian, White",
    ''' which SaveRaces compares against to skip unchanged saves.
    ''' </summary>
    Private Sub LoadRacesList(ByVal pnPatientId As Integer)

        Dim dr As SqlDataReader = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, "SELECT race FROM patient_races WHERE patient_id = @patient_id ORDER BY race", _
                                                         New SqlParameter("@patient_id", pnPatientId))
        aSelectedPatientRaces.Clear()
        While dr.Read
            aSelectedPatientRaces.Add(sNullToEmpty(dr("race")))
        End While
        dr.Close()
        races1 = String.Join(", ", aSelectedPatientRaces.ToArray)
        ShowRaces()

    End Sub

    ' every race of the race list but the main one, ticked when the patient has it
    Private Sub ShowRaces()
        ' Each row has a blank first column and the race in SubItems(1), which is where
        ' CheckedRaces reads it. For the list {A, B, C} with B as main race and A selected, this
        ' gives rows A (ticked) and C.
        lvRace.Items.Clear()
        For Each o As Object In cmbRace.Items
            Dim sRace As String = cmbRace.GetItemText(o)
            If sRace <> "" AndAlso sRace <> cmbRace.Text Then
                Dim li As New ListViewItem("")
                li.SubItems.Add(sRace)
                li.Checked = aSelectedPatientRaces.Contains(sRace)
                lvRace.Items.Add(li)
            End If
        Next
    End Sub

    Private Function CheckedRaces() As ArrayList
        Dim aRaces As New ArrayList
        For Each li As ListViewItem In lvRace.Items
            If li.Checked Then aRaces.Add(li.SubItems(1).Text)
        Next
        ' Sorting makes the joined string comparable with races1, which was built in ORDER BY race
        ' order.
        aRaces.Sort()
        Return aRaces
    End Function

    Private Sub cmbRace_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRace.SelectedIndexChanged
        If Not bLoadComplete Then Exit Sub
        ' The current ticks are captured before the rebuild. The new main race is then dropped
        ' from the set so it cannot also be an additional race. The old main race comes back
        ' unticked: changing the main race from A to B while B was ticked leaves B out of the list
        ' and shows A unticked.
        aSelectedPatientRaces = CheckedRaces()
        aSelectedPatientRaces.Remove(cmbRace.Text)
        ShowRaces()
    End Sub

    Private Sub SaveRaces()

        Dim aRaces As ArrayList = CheckedRaces()
        Dim sRaces As String = String.Join(", ", aRaces.ToArray)
        ' Ticks of Asian and White against a baseline of "Asian, White" cause no database work.
        If sRaces = races1 Then Exit Sub

        ' The patient id comes from the current row of the bound table. All existing race rows are
        ' then deleted and each ticked race is inserted again.
        Dim nPatientId As Integer = CInt(BindingContext(myDataset, ZTableName).Current.Item("patient_id"))
        dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, "DELETE FROM patient_races WHERE patient_id = @patient_id", New SqlParameter("@patient_id", nPatientId))
        For Each sRace As String In aRaces
            dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, "INSERT INTO patient_races (patient_id, race) VALUES (@patient_id, @race)", _
                                     New SqlParameter("@patient_id", nPatientId), New SqlParameter("@race", sRace))
        Next
        ' The audit must run before races1 is overwritten, because it records the old list beside
        ' the new one. Updating the baseline afterwards makes a second unchanged save do nothing.
        AuditInsert(ZScreenId, nPatientId, 0, 0, races1, sRaces, "patient_races", "Additional Races", "M")
        races1 = sRaces
        aSelectedPatientRaces = aRaces

    End Sub

#End Region

    Private Sub cmbPreferedContact_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPreferedContact.SelectedIndexChanged
        If bLoadComplete Then txtContactPref.Text = cmbPreferedContact.Text
    End Sub

    Private Sub cmbSmsProvider_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSmsProvider.SelectedIndexChanged

        If Not bLoadComplete Then Exit Sub

        ' the gateway is the mobile number at the provider's SMS mail domain
        Dim sDomain As String = ""
        ' With no provider selected (index -1), no lookup runs and the domain stays empty.
        If cmbSmsProvider.SelectedIndex >= 0 Then
            Dim dr As SqlDataReader = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, "SELECT sms_gateway FROM sms_providers WHERE sms_provider_id = @id", _
                                                             New SqlParameter("@id", cmbSmsProvider.SelectedValue))
            If dr.Read Then sDomain = sNullToEmpty(dr("sms_gateway"))
            dr.Close()
        End If
        ' Only digits are kept, so "(12) 345-6789" becomes "123456789". The gateway is blank when
        ' either the digits or the domain are missing.
        Dim sMobile As String = New String(txtMobilePhone1.Text.Where(Function(c) Char.IsDigit(c)).ToArray)
        txtSmsGateway.Text = If(sDomain = "" OrElse sMobile = "", "", sMobile & "@" & sDomain)

    End Sub

    Private Sub btnScanCode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnScanCode.Click
        ' The scan dialog returns its value through gTempString1. Clearing it first stops a value
        ' left over from an earlier use from being copied in.
        gTempString1 = ""
        Using frm As New ScanCode
            frm.ShowDialog(Me)
        End Using
        If gTempString1 <> "" Then txtScannedId.Text = gTempString1
    End Sub

    Private Sub SwButtonGeneric1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SwButtonGeneric1.Click
        ' For an unsaved patient SavedPatientId has already shown its message and returned 0, so
        ' nothing is imported.
        Dim nPatientId As Integer = SavedPatientId()
        If nPatientId <> 0 Then Call New BiokinemetricsPatientInfoFile(nPatientId).ImportXray()
    End Sub

    Private Sub btnXRayExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnXRayExport.Click
        Dim nPatientId As Integer = SavedPatientId()
        If nPatientId <> 0 Then Call New BiokinemetricsPatientInfoFile(nPatientId).Export()
    End Sub

#Region " Label "

    Private Sub btnPrintLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrintLabel.Click

        ' With no printer installed, the label text is shown in a message box instead.
        If PrinterSettings.InstalledPrinters.Count = 0 Then
            MessageBox.Show("No printer is installed to print this label:" & vbCrLf & vbCrLf & LabelText(), "Print Label")
            Exit Sub
        End If
        Dim pd As New PrintDocument
        pd.DocumentName = "Patient Label"
        ' The whole label is drawn once at the top-left of the margins. The page handler never
        ' sets HasMorePages, so one page prints, and the font is disposed after each page.
        AddHandler pd.PrintPage, Sub(o As Object, pe As PrintPageEventArgs)
                                     Using fnt As New Font("Arial", 12)
                                         pe.Graphics.DrawString(LabelText(), fnt, Brushes.Black, pe.MarginBounds.Location)
                                     End Using
                                 End Sub
        pd.Print()

    End Sub

    ' name and address as on the screen
    Private Function LabelText() As String
        ' The label reads "First Last", then address 1, then address 2 only if it is filled, then
        ' "City, ST Zip". Underscores are stripped from the zip, so "1234_" gives "1234".
        Dim sLabel As String = txtFirstName.Text.Trim & " " & txtLastName.Text.Trim & vbCrLf & txtAddress1.Text.Trim & vbCrLf
        If txtAddress2.Text.Trim <> "" Then sLabel &= txtAddress2.Text.Trim & vbCrLf
        Return sLabel & txtCity.Text.Trim & ", " & cmbState.Text & " " & txtZip.Text.Replace("_", "").Trim
    End Function

#End Region

#Region " Custom questions "

    Private Sub LoadCustomQuestions()

        Dim fg As C1.Win.C1FlexGrid.C1FlexGrid = fgPatientCustomQuestions
        ' Through the left join, every question is listed with an empty answer where this patient
        ' has none, ordered by sort_order and then q_id. The grid needs columns named q_id,
        ' question and answer.
        Dim dr As SqlDataReader = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, _
            "SELECT q.q_id, q.question, a.answer FROM custom_questions q LEFT OUTER JOIN patient_custom_answers a ON a.q_id = q.q_id AND a.patient_id = @patient_id ORDER BY q.sort_order, q.q_id", _
            New SqlParameter("@patient_id", CInt(txtPatientId.Text)))
        ' Keeping only the header row lets the grid be reloaded without duplicates.
        fg.Rows.Count = 1
        While dr.Read
            Dim r As C1.Win.C1FlexGrid.Row = fg.Rows.Add()
            r("q_id") = dr("q_id")
            r("question") = sNullToEmpty(dr("question"))
            r("answer") = sNullToEmpty(dr("answer"))
        End While
        dr.Close()

    End Sub

    Private Sub fgPatientCustomQuestions_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles fgPatientCustomQuestions.BeforeMouseDown
        ' a right click picks the question under the mouse; the Edit menu shows on question rows only
        If e.Button = MouseButtons.Right AndAlso fgPatientCustomQuestions.MouseRow > 0 Then fgPatientCustomQuestions.Select(fgPatientCustomQuestions.MouseRow, 1)
        fgPatientCustomQuestions.ContextMenu = If(fgPatientCustomQuestions.Row > 0, ContextMenu1, Nothing)
    End Sub

    ''' <summary>
    ''' The answer is edited in a dialog built in code. Because the text box is multiline but does
    ''' not accept Return, Enter triggers the OK button. Closing the dialog any other way leaves
    ''' without saving.
    ''' </summary>
    Private Sub miEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles miEdit.Click, fgPatientCustomQuestions.DoubleClick

        Dim fg As C1.Win.C1FlexGrid.C1FlexGrid = fgPatientCustomQuestions
        If fg.Row < 1 Then Exit Sub
        Dim nPatientId As Integer = SavedPatientId()
        If nPatientId = 0 Then Exit Sub

        Dim txtAnswer As New TextBox With {.Name = "txtAnswer", .Multiline = True, .Dock = DockStyle.Fill, .Text = sNullToEmpty(fg(fg.Row, "answer"))}
        Dim pbOk As New Button With {.Name = "pbOk", .Text = "OK", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
        Using frm As New Form
            frm.Text = sNullToEmpty(fg(fg.Row, "question"))
            frm.Size = New Size(420, 200)
            frm.StartPosition = FormStartPosition.CenterParent
            frm.AcceptButton = pbOk
            frm.Controls.AddRange(New Control() {txtAnswer, pbOk})
            ' Leaving from inside the Using block still disposes the dialog.
            If frm.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        End Using

        Dim nQuestionId As Integer = CInt(fg(fg.Row, "q_id"))
        ' The answer is replaced by a delete followed by an insert, so this path leaves one row
        ' for the patient and question. An empty answer is stored as empty text rather than
        ' removed.
        dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, "DELETE FROM patient_custom_answers WHERE patient_id = @patient_id AND q_id = @q_id", _
                                 New SqlParameter("@patient_id", nPatientId), New SqlParameter("@q_id", nQuestionId))
        dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, "INSERT INTO patient_custom_answers (patient_id, q_id, answer) VALUES (@patient_id, @q_id, @answer)", _
                                 New SqlParameter("@patient_id", nPatientId), New SqlParameter("@q_id", nQuestionId), New SqlParameter("@answer", txtAnswer.Text))
        ' The cell is updated directly instead of reloading the grid.
        fg(fg.Row, "answer") = txtAnswer.Text

    End Sub

#End Region

End Class
