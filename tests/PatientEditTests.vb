Imports System.IO
Imports C1.Win.C1FlexGrid
Imports melralin.solutions.globals.swglobals
Imports melralin.solutions.chirowrite.patient

' The patient screen (PatientEdit) with its scan, X-ray, label, race, SMS and question jobs, and the
' misc note screen (PatientMiscEdit), opened as the main window opens them, on the SQL Server stand-in.
Public Class PatientEditTests
    Inherits FormTests

#Region "Helpers"
    ''' <summary>
    ''' Wraps TestHelpers.NewPatient and then sets the sex, birth date, city, first phone and race
    ''' that the tests below read back. Each test therefore starts from one known patient row and
    ''' only varies the last name.
    ''' </summary>
    Private Shared Function NewPatient(ByVal sLastName As String) As Integer
        Dim n As Integer = TestHelpers.NewPatient("Ann", sLastName)
        ' Parameters bind by position: @p0 is the new key and @p1 the birth date. The Female sex
        ' and the bracketed phone are what the X-ray export later turns into F and bare digits.
        Exec("UPDATE patient SET sex = 'Female', date_of_birth = @p1, city = 'Springfield', phone_1 = '(555) 123-4567', race = 'White' WHERE patient_id = @p0", n, New Date(1980, 3, 5))
        Return n
    End Function

    ''' <summary>
    ''' The second argument becomes part of the caption, so the edit test expects "Edit Patient
    ''' Patient". An id of 0 opens the form for a patient not yet saved.
    ''' </summary>
    Private Shared Function Open(ByVal nPatientId As Integer) As PatientEdit
        Return Show(New PatientEdit(nPatientId, "Patient"))
    End Function

    ' runs act; the first new window that fits is handed to use once it is shown; returns it
    Private Shared Function WithDialog(ByVal fits As Func(Of Form, Boolean), ByVal use As Action(Of Form), ByVal act As Action) As Form
        ' The windows already open are remembered, so only a window created while act runs can be
        ' picked.
        Dim aOld As List(Of Form) = OpenForms()
        Dim dlg As Form = Nothing
        ' A Windows Forms timer ticks from the message loop, so it still fires while act sits
        ' inside a modal dialog's loop; that is how use reaches the dialog before act returns.
        ' Disposing the timer at End Using stops the polling.
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   ' Once a window has been found the handler does nothing more,
                                   ' so use runs a single time even though the timer keeps
                                   ' ticking.
                                   If dlg IsNot Nothing Then Return
                                   ' Visible is required so that a window which exists but is not
                                   ' yet shown is not handed over early. The fits test narrows the
                                   ' choice by type or by the controls the window holds.
                                   dlg = OpenForms().Except(aOld).FirstOrDefault(Function(f) f.Visible AndAlso fits(f))
                                   If dlg IsNot Nothing Then use(dlg)
                               End Sub
            t.Start()
            act()
        End Using
        ' Nothing comes back when no fitting window appeared before act finished.
        Return dlg
    End Function

    ''' <summary>
    ''' Writes both X-ray folders into the settings row with system_id 1, along with the patient
    ''' file name and image type 2 that the export and import tests check. An empty string is passed
    ''' for the folder a test does not use.
    ''' </summary>
    Private Shared Sub XRaySettings(ByVal sExport As String, ByVal sImport As String)
        Exec("UPDATE system_settings SET xray_export_path = @p0, xray_import_path = @p1, xray_patient_file = 'patients.txt', xray_image_type_id = 2, xray_import_export_company = 'Biokinemetrics' WHERE system_id = 1",
             sExport, sImport)
    End Sub

    Private Shared Function TempFolder() As String
        ' The GUID in N format is 32 hex digits without hyphens. This gives every call its own
        ' folder, so tests do not see each other's files.
        Dim s As String = Path.Combine(Path.GetTempPath, "xray_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(s)
        Return s
    End Function
#End Region

#Region "PatientEdit"
    <Fact>
    Public Sub EditLoadsAndSavesThePatient()
        Dim n As Integer = NewPatient("Editload")
        Dim f As PatientEdit = Open(n)
        ' The caption joins the edit wording with the string given to Open.
        Assert.Equal("Edit Patient Patient", f.Text)
        Assert.Equal("Editload", Ctl(Of TextBox)(f, "txtLastName").Text)
        ' The stored birth date comes back in month/day/year form with slashes.
        Assert.Equal("03/05/1980", Ctl(Of TextBox)(f, "txtDateOfBirth").Text)
        Assert.Equal("White", Ctl(Of ComboBox)(f, "cmbRace").Text)
        Ctl(Of TextBox)(f, "txtCity").Text = "Shelbyville"
        Ctl(Of TextBox)(f, "txtNickName").Text = "Annie"
        Dim cmbContact As ComboBox = Ctl(Of ComboBox)(f, "cmbPreferedContact")
        ' The item is looked up by its exact text, so the save below must turn the chosen text
        ' into contact_pref.
        cmbContact.SelectedIndex = cmbContact.FindStringExact("Email")
        Assert.True(f.SaveForm())
        Assert.Equal("Shelbyville", Value("SELECT city FROM patient WHERE patient_id = @p0", n))
        Assert.Equal("Annie", Value("SELECT nick_name FROM patient WHERE patient_id = @p0", n))
        ' The phone was not touched on screen; this checks that the save writes loaded values back
        ' unchanged.
        Assert.Equal("(555) 123-4567", Value("SELECT phone_1 FROM patient WHERE patient_id = @p0", n))
        Assert.Equal("White", Value("SELECT race FROM patient WHERE patient_id = @p0", n))
        Assert.Equal("Email", Value("SELECT contact_pref FROM patient WHERE patient_id = @p0", n))
        ' A second form is opened to show that the saved preference also loads back into the combo
        ' box.
        Assert.Equal("Email", Ctl(Of ComboBox)(Open(n), "cmbPreferedContact").Text)
    End Sub

    <Fact>
    Public Sub NewPatientFromTheMainWindowGetsAKeyAndBecomesCurrent()
        TestDatabase.Connect()
        Using mw As New MainWindow
            mw.Show()
            ' The main window's own NewPatient routine is called by name. It must open exactly one
            ' PatientEdit as an MDI child, or Single fails.
            Invoke(mw, "NewPatient")
            Dim f As PatientEdit = mw.MdiChildren.OfType(Of PatientEdit).Single
            Assert.Equal("Add New Patient", f.Text)
            Ctl(Of TextBox)(f, "txtLastName").Text = "Brandnew"
            Ctl(Of TextBox)(f, "txtFirstName").Text = "Bea"
            Press(f, "swButtonSave")
            ' The form picks the key itself, so the test finds it by the unique last name.
            Dim n As Integer = CInt(Value("SELECT patient_id FROM patient WHERE last_name = 'Brandnew'"))
            ' Saving a new patient from the main window closes the form. It also makes the new key
            ' the global current patient and puts "Last, First" into the main caption.
            Assert.True(f.IsDisposed)
            Assert.Equal(n, gnCurrentPatientId)
            Assert.Equal("Patients - Brandnew, Bea", mw.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ValidationMessagesStopABadSave()
        TestDatabase.Connect()
        Dim f As PatientEdit = Open(0)
        Ctl(Of TextBox)(f, "txtFirstName").Text = "Nolast"
        ' A masked date with unfilled positions, as a partly typed entry leaves it.
        Ctl(Of TextBox)(f, "txtDateOfBirth").Text = "03/0_/____"
        ' Every message box raised by the save is answered with OK and its text collected. Both
        ' the missing last name and the bad date must be reported.
        Dim aTexts As List(Of String) = Answering(Sub() Press(f, "swButtonSave"), DialogResult.OK)
        Assert.Contains("Please enter a value for the Last Name field.", String.Join(vbCrLf, aTexts))
        Assert.Contains("date of birth", String.Join(vbCrLf, aTexts))
        ' The failed save leaves the form open and writes no row.
        Assert.False(f.IsDisposed)
        Assert.Null(Value("SELECT patient_id FROM patient WHERE first_name = 'Nolast'"))
    End Sub

    <Fact>
    Public Sub ScanCodeFillsTheScannedId()
        Dim n As Integer = NewPatient("Scanned")
        Dim f As PatientEdit = Open(n)
        ' The ScanCode dialog is modal, so the keystrokes are fed to it from WithDialog's timer
        ' while Press is still waiting.
        WithDialog(Function(d) TypeOf d Is ScanCode,
                   Sub(d)
                       ' The code travels between the control characters 2 and 3. Only the text
                       ' between them may reach txtScannedId.
                       For Each ch As Char In Chr(2) & "A1234" & Chr(3)
                           ' Each character goes through OnKeyPress on its own, the way typed
                           ' input arrives.
                           Invoke(d, "OnKeyPress", New KeyPressEventArgs(ch))
                       Next
                   End Sub, Sub() Press(f, "btnScanCode"))
        Assert.Equal("A1234", Ctl(Of TextBox)(f, "txtScannedId").Text)
        ' The scanned id reaches the table only through SaveForm.
        Assert.True(f.SaveForm())
        Assert.Equal("A1234", Value("SELECT scanned_id FROM patient WHERE patient_id = @p0", n))
    End Sub

    <Fact>
    Public Sub XRayExportWritesThePatientRecord()
        Dim n As Integer = NewPatient("Xrayout")
        Dim sFolder As String = TempFolder()
        XRaySettings(sFolder, "")
        Dim f As PatientEdit = Open(n)
        ' Comparing with a one-item array checks that the export shows exactly this one message.
        Assert.Equal({"Patient file exported."}, Answering(Sub() Press(f, "btnXRayExport"), DialogResult.OK))
        Dim sFile As String = File.ReadAllText(Path.Combine(sFolder, "patients.txt"))
        ' The file is a list of tag lines, each followed by its value. The name is written as
        ' Last^First, the birth date as yyyymmdd, and Female is shortened to F.
        Assert.Contains("#PATIENT_NUMBER" & vbCrLf & n & vbCrLf & "#PATIENT_NAME" & vbCrLf & "Xrayout^Ann" & vbCrLf & "#PATIENT_BIRTH_DATE" & vbCrLf & "19800305" & vbCrLf & "#PATIENT_GENDER" & vbCrLf & "F", sFile)
        ' The bracketed, spaced phone from NewPatient is exported as ten bare digits.
        Assert.Contains("#PATIENT_HOME_PHONE" & vbCrLf & "5551234567", sFile)
    End Sub

    <Fact>
    Public Sub XRayImportNeedsOnlyTheImportFolderAndFilesTheImages()
        Dim n As Integer = NewPatient("Xrayin")
        Dim sFolder As String = TempFolder()
        File.WriteAllText(Path.Combine(sFolder, n & "_front.jpg"), "x")
        ' This name holds the patient id after a leading 1; for id 57 it is 157_side.jpg. An
        ' import that matched the id anywhere in the name would wrongly take it.
        File.WriteAllText(Path.Combine(sFolder, "1" & n & "_side.jpg"), "x")       ' another patient's image
        ' Only the import folder is set, which shows that the import does not depend on the export
        ' folder.
        XRaySettings("", sFolder)
        Dim f As PatientEdit = Open(n)
        ' SwButtonGeneric1 is the button that starts the import.
        Assert.Equal({"Finished importing."}, Answering(Sub() Press(f, "SwButtonGeneric1"), DialogResult.OK))
        ' The patient's image is moved into a subfolder named after the id, while the other
        ' patient's file stays where it was.
        Assert.True(File.Exists(Path.Combine(sFolder, n.ToString, n & "_front.jpg")))
        Assert.True(File.Exists(Path.Combine(sFolder, "1" & n & "_side.jpg")))
        ' The image row is filed under image type 2 from the settings, and its path ends with the
        ' moved file's name.
        Assert.EndsWith(n & "_front.jpg", sNullToEmpty(Value("SELECT image_path FROM patient_images WHERE patient_id = @p0 AND image_type_id = 2", n)))
        ' a second import files nothing twice
        Answering(Sub() Press(f, "SwButtonGeneric1"), DialogResult.OK)
        ' After two runs there is still one image row for the patient.
        Assert.Equal(1, CInt(Value("SELECT COUNT(*) FROM patient_images WHERE patient_id = @p0", n)))
    End Sub

    <Fact>
    Public Sub XRayButtonsWaitForANewPatientToBeSaved()
        TestDatabase.Connect()
        XRaySettings(TempFolder(), TempFolder())
        Dim f As PatientEdit = Open(0)
        ' With id 0 the patient has no key yet, so the export is refused with a message instead of
        ' writing a file.
        Assert.Equal({"Please save the new patient first."}, Answering(Sub() Press(f, "btnXRayExport"), DialogResult.OK))
    End Sub

    <Fact>
    Public Sub PrintLabelWithoutAPrinterShowsTheLabel()
        Dim n As Integer = NewPatient("Label")
        Exec("UPDATE patient SET address_1 = '12 Elm St', state = 'IL', zip = '62701' WHERE patient_id = @p0", n)
        Dim f As PatientEdit = Open(n)
        ' Single means the label text is the only message shown. It reads First Last, then the
        ' street, then "City, ST zip", each on its own line.
        Dim aTexts As List(Of String) = Answering(Sub() Press(f, "btnPrintLabel"), DialogResult.OK)
        Assert.Contains("Ann Label" & vbCrLf & "12 Elm St" & vbCrLf & "Springfield, IL 62701", aTexts.Single)
    End Sub

    <Fact>
    Public Sub RaceListKeepsInStepWithTheMainRace()
        Dim n As Integer = NewPatient("Races")
        ' An extra race row, kept apart from the main race that NewPatient sets.
        Exec("INSERT INTO patient_races (patient_id, race) VALUES (@p0, 'Asian')", n)
        Dim f As PatientEdit = Open(n)
        Dim lv As ListView = Ctl(Of ListView)(f, "lvRace")
        ' Lists the race text from column 1 of the list view; with bTickedOnly True, only ticked
        ' items count.
        Dim Races = Function(bTickedOnly As Boolean) lv.Items.Cast(Of ListViewItem).Where(Function(li) li.Checked OrElse Not bTickedOnly).Select(Function(li) li.SubItems(1).Text).ToList
        ' The main race is left out of the extra race list, and the stored extra race shows as
        ' ticked.
        Assert.DoesNotContain("White", Races(False))
        Assert.Equal({"Asian"}, Races(True))
        Dim cmbRace As ComboBox = Ctl(Of ComboBox)(f, "cmbRace")
        ' Making Asian the main race removes it from the list, brings White back as an option and
        ' leaves nothing ticked.
        cmbRace.SelectedIndex = cmbRace.FindStringExact("Asian")
        Assert.DoesNotContain("Asian", Races(False))
        Assert.Contains("White", Races(False))
        Assert.Empty(Races(True))
        ' Other is ticked so the save has one extra race to store.
        lv.Items.Cast(Of ListViewItem).First(Function(li) li.SubItems(1).Text = "Other").Checked = True
        Assert.True(f.SaveForm())
        Assert.Equal("Asian", Value("SELECT race FROM patient WHERE patient_id = @p0", n))
        ' Only Other is stored as an extra race; the earlier Asian row is gone because Asian
        ' became the main race.
        Assert.Equal("Other", Value("SELECT GROUP_CONCAT(race) FROM patient_races WHERE patient_id = @p0", n))
    End Sub

    <Fact>
    Public Sub SmsProviderSetsTheGateway()
        Dim n As Integer = NewPatient("Texter")
        ' The provider gets a fresh key from GetKey before it is inserted.
        Dim nProvider As Integer = GetKey("sms_providers", "sms_provider_id")
        Exec("INSERT INTO sms_providers (sms_provider_id, description, sms_gateway) VALUES (@p0, 'Cellco', 'sms.cellco.example')", nProvider)
        Dim f As PatientEdit = Open(n)
        Ctl(Of TextBox)(f, "txtMobilePhone1").Text = "(555) 987-6543"
        Ctl(Of ComboBox)(f, "cmbSmsProvider").SelectedValue = nProvider
        ' The gateway address is built from the mobile number's digits, an @ sign and the
        ' provider's gateway. So "(555) 987-6543" puts 5559876543 in front.
        Assert.Equal("5559876543@sms.cellco.example", Ctl(Of TextBox)(f, "txtSmsGateway").Text)
        Assert.True(f.SaveForm())
        Assert.Equal("5559876543@sms.cellco.example", Value("SELECT sms_gateway FROM patient WHERE patient_id = @p0", n))
        ' The chosen provider's key is saved alongside the built gateway.
        Assert.Equal(nProvider, CInt(Value("SELECT sms_provider_id FROM patient WHERE patient_id = @p0", n)))
    End Sub

    <Fact>
    Public Sub CustomQuestionAnswerIsEditedFromTheMenu()
        Dim n As Integer = NewPatient("Answers")
        Dim q As Integer = GetKey("custom_questions", "q_id")
        Exec("INSERT INTO custom_questions (q_id, question, sort_order) VALUES (@p0, 'Favourite sport?', 99)", q)
        Exec("INSERT INTO patient_custom_answers (patient_id, q_id, answer) VALUES (@p0, @p1, 'Golf')", n, q)
        Dim f As PatientEdit = Open(n)
        Dim fg As C1FlexGrid = Ctl(Of C1FlexGrid)(f, "fgPatientCustomQuestions")
        ' Row 0 is the grid's header, so the search skips it. intNullToEmpty copes with empty q_id
        ' cells, and Single requires exactly one row for the question.
        Dim r As Row = fg.Rows.Cast(Of Row).Single(Function(o) o.Index > 0 AndAlso intNullToEmpty(o("q_id")) = q)
        Assert.Equal("Favourite sport?", r("question"))
        Assert.Equal("Golf", r("answer"))
        ' The row is selected so that the menu command acts on it.
        fg.Select(r.Index, 1)
        ' A right-button press goes through the grid's OnMouseDown, as a right click would, before
        ' the menu item is used.
        Invoke(fg, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, -1, -1, 0))
        Dim mi As MenuItem = Menu(f, "miEdit")
        ' The edit item must belong to the menu attached to the grid.
        Assert.Same(mi.Parent, fg.ContextMenu)
        ' The answer dialog is recognised by holding a txtAnswer control. It must show the stored
        ' answer before the answer is changed and confirmed.
        WithDialog(Function(d) d.Controls.Find("txtAnswer", True).Any,
                   Sub(d)
                       Assert.Equal("Golf", Ctl(Of Control)(d, "txtAnswer").Text)
                       Ctl(Of Control)(d, "txtAnswer").Text = "Tennis"
                       Press(d, "pbOk")
                   End Sub, Sub() mi.PerformClick())
        ' No SaveForm follows: the grid row and the answers table are both updated by the dialog's
        ' OK alone.
        Assert.Equal("Tennis", r("answer"))
        Assert.Equal("Tennis", Value("SELECT answer FROM patient_custom_answers WHERE patient_id = @p0 AND q_id = @p1", n, q))
    End Sub
#End Region

#Region "PatientMiscEdit"
    ''' <summary>
    ''' Adds a note type whose template text the reason combo box copies into the note, and returns
    ''' its key.
    ''' </summary>
    Private Shared Function NoteType() As Integer
        Dim n As Integer = GetKey("note_types", "note_type_id")
        Exec("INSERT INTO note_types (note_type_id, description, note_text) VALUES (@p0, 'Recheck', 'Patient returns for a recheck.')", n)
        Return n
    End Function

    <Fact>
    Public Sub MiscNoteIsAddedFromTheReasonTemplate()
        Dim n As Integer = NewPatient("Noteadd")
        Exec("INSERT INTO cases (patient_id, case_id, case_description) VALUES (@p0, 1, 'Neck')", n)
        Dim nType As Integer = NoteType()
        ' Case 1 and note 0 open the screen for a new note on that case.
        Dim f As New PatientMiscEdit(n, 1, 0, 0)
        f.Show()
        Assert.Equal("Add New Note", f.Text)
        Ctl(Of ComboBox)(f, "cmbReason").SelectedValue = nType
        ' Picking a reason fills the note text from the type's template.
        Assert.Equal("Patient returns for a recheck.", Ctl(Of TextBox)(f, "txtMiscNote").Text)
        Assert.True(f.SaveForm())
        ' After the save, the new note's key is shown in txtNoteId and must be above 0.
        Dim nNote As Integer = CInt(Ctl(Of TextBox)(f, "txtNoteId").Text)
        Assert.True(nNote > 0)
        Assert.Equal("Patient returns for a recheck.", Value("SELECT misc_note FROM patient_misc_notes WHERE patient_id = @p0 AND case_id = 1 AND note_id = @p1", n, nNote))
        ' The note date is set to today.
        Assert.Equal(Today, CDate(Value("SELECT note_dt FROM patient_misc_notes WHERE patient_id = @p0 AND note_id = @p1", n, nNote)).Date)
    End Sub

    <Fact>
    Public Sub MiscNoteWithoutACaseReopensAndSavesBackToItsRow()
        Dim n As Integer = NewPatient("Nocase")
        Dim nType As Integer = NoteType()
        ' A case of 0 gives a note that belongs to no case.
        Dim f As New PatientMiscEdit(n, 0, 0, 0)
        f.Show()
        Ctl(Of ComboBox)(f, "cmbReason").SelectedValue = nType
        Ctl(Of TextBox)(f, "txtMiscNote").Text = "Called about the first visit"
        Assert.True(f.SaveForm())
        Dim nNote As Integer = CInt(Ctl(Of TextBox)(f, "txtNoteId").Text)
        ' Reopening with the saved key must load the same row rather than start a new note.
        f = New PatientMiscEdit(n, 0, nNote, 0)
        f.Show()
        Assert.Equal("Called about the first visit", Ctl(Of TextBox)(f, "txtMiscNote").Text)
        Ctl(Of TextBox)(f, "txtMiscNote").Text = "Called back"
        Assert.True(f.SaveForm())
        ' The edit stays under case 0 and changes only the text.
        Assert.Equal("Called back", Value("SELECT misc_note FROM patient_misc_notes WHERE patient_id = @p0 AND case_id = 0 AND note_id = @p1", n, nNote))
        ' A single row for the patient shows that the second save updated the note instead of
        ' adding another.
        Assert.Single(Rows("SELECT note_id FROM patient_misc_notes WHERE patient_id = @p0", n))
    End Sub

    <Fact>
    Public Sub MiscNoteIsEditedAndMovedToAnotherCase()
        Dim n As Integer = NewPatient("Notemove")
        Exec("INSERT INTO cases (patient_id, case_id, case_description) VALUES (@p0, 1, 'Neck'), (@p0, 2, 'Knee')", n)
        Dim nType As Integer = NoteType()
        Dim nNote As Integer = GetKey("patient_misc_notes", "note_id")
        ' A stored note under case 1, using the type from NoteType.
        Exec("INSERT INTO patient_misc_notes (patient_id, case_id, note_id, note_dt, misc_note, note_type_id) VALUES (@p0, 1, @p1, @p2, 'Old text', @p3)", n, nNote, New Date(2024, 5, 1), nType)
        Dim f As New PatientMiscEdit(n, 1, nNote, 0)
        f.Show()
        Dim txtNote As TextBox = Ctl(Of TextBox)(f, "txtMiscNote")
        Assert.Equal("Old text", txtNote.Text)
        txtNote.Text = "New text"
        Dim cmbCase As ComboBox = Ctl(Of ComboBox)(f, "cmbCase")
        ' Only the start of the combo text is checked against the case description.
        Assert.StartsWith("Neck", cmbCase.Text)
        ' FindString matches from the start of an item, so "Knee" finds case 2.
        cmbCase.SelectedIndex = cmbCase.FindString("Knee")
        ' Moving a note to another case asks for confirmation, and SaveForm still succeeds after
        ' it.
        Dim aTexts As List(Of String) = Answering(Sub() Assert.True(f.SaveForm()))
        Assert.Contains("You have requested to change this Note to another Case.  Do you wish to proceed?", aTexts)
        ' The note keeps its key but now belongs to case 2 and holds the edited text.
        Assert.Equal(2, CInt(Value("SELECT case_id FROM patient_misc_notes WHERE patient_id = @p0 AND note_id = @p1", n, nNote)))
        Assert.Equal("New text", Value("SELECT misc_note FROM patient_misc_notes WHERE patient_id = @p0 AND note_id = @p1", n, nNote))
    End Sub
#End Region

End Class
