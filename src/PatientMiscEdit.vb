' Adds or edits a patient miscellaneous note on top of the standard save form, whose overridden
' hooks set the new key, write audit text, check the reason and act after the save. The
' constructor fills the reason and provider lists, records the patient, case and note ids, then
' builds the case list together with a parallel list of case ids. After a save the user may move
' the note to another case, which updates the note row directly and writes an audit entry. Events
' then tell listeners to reload their case and visit lists, and choosing a reason copies that
' reason's template text into the note.
Option Explicit On

Imports melralin.solutions.globals.swglobals
Imports melralin.solutions.swdbhelper

Public Class PatientMiscEdit
   Inherits swfrmStandardSave.swfrmStandardSave


   ''' <summary>
   ''' PopulateCases is raised only after saving a new note or moving a note to another case, while
   ''' PopulateVisits is raised after every SaveComplete.
   ''' </summary>
   Public Event PopulateCases()
   Public Event PopulateVisits()
   Dim bFirstCall As Boolean
   Dim bPassedVisitId As Boolean
   Dim Wf_id As Integer
   Dim CaseId As Integer
   Dim _mode As Integer
   Dim _PatientId As Integer

   ''' <summary>
   ''' Holds case ids in the same order as the items in cmbCase, so combo index i maps to
   ''' _CaseId(i); the blank item added last has no entry.
   ''' </summary>
   Dim _CaseId As New ArrayList

   ''' <summary>
   ''' Set at the end of LoadComplete so that the cmbReason handler ignores selection changes made
   ''' while the form is being filled and bound.
   ''' </summary>
   Dim bLoadComplete As Boolean

   Private Shared myTimer As New System.Windows.Forms.Timer

   Sub New(ByVal pnPatientId As Integer, ByVal pnCaseId As Integer, ByVal pnVisitId As Integer, ByVal pnMode As Integer)

      MyBase.New()
      ' This call is required by the Windows Form Designer.
      InitializeComponent()

      bFirstCall = True

      ' Add any initialization after the InitializeComponent() call.
      cmbReason.LoadComboBox()
      cmbProvider.LoadComboBox()
      ' A visit id of 0 means a new note, and the case list is disabled so the note stays with the
      ' case passed in.
      If pnVisitId = 0 Then
         Me.Text = "Add New Note"
         dtpNoteDate.Value = #10/20/2001#
         dtpNoteDate.Value = Today
         cmbCase.Enabled = False
      Else
         Me.Text = "Edit Existing Note "
         bPassedVisitId = True
      End If
      txtPatientId.Text = pnPatientId.ToString
      _PatientId = pnPatientId
      txtCaseId.Text = pnCaseId.ToString
      txtNoteId.Text = pnVisitId.ToString
      CaseId = pnCaseId
      dtpNoteDate.Checked = True
      _mode = pnMode

      ' Must run after txtPatientId and CaseId are set, because the case query and the preselected
      ' entry both read them.
      loadCaseCombo()


   End Sub

   Public Overrides Function LoadComplete(ByVal bnew As Boolean) As Boolean

      dtpNoteDate.bInitializing = False
      dtpNoteDate.bStayFalse = False

      dtpNoteDate.Checked = True

      If Me.bNew Then
         ' Writes today's date into the bound row as well as the picker, so the saved value
         ' matches what is shown.
         BindingContext(myDataset, Me.ZTableName).Current.Item("note_dt") = Today
         dtpNoteDate.Value = Today
      Else

         ' When the stored provider is not the combo's current value, its name is fetched and
         ' added as an item so the note can show it; for example, a stored id of 42 adds item 42
         ' labelled "Last, First".
         If BindingContext(myDataset, Me.ZTableName).Current.Item(cmbProvider.ZColumnName) IsNot System.DBNull.Value Then
            If Me.cmbProvider.SelectedValue <> BindingContext(myDataset, Me.ZTableName).Current.Item(cmbProvider.ZColumnName) Then

               Dim sSQL As String = "select last_name + ', ' + first_name name from providers where provider_id = "
               sSQL = sSQL & BindingContext(myDataset, Me.ZTableName).Current.Item(cmbProvider.ZColumnName).ToString
               Dim dtr As SqlClient.SqlDataReader
               dtr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL)

               If dtr.Read Then
                  cmbProvider.AddItem(CInt(BindingContext(myDataset, Me.ZTableName).Current.Item(cmbProvider.ZColumnName)), CStr(dtr("name")))
                  cmbProvider.SelectedValue = CInt(BindingContext(myDataset, Me.ZTableName).Current.Item(cmbProvider.ZColumnName))
               End If
               dtr.Close()

            End If
         End If
      End If

      bFirstCall = False

      bLoadComplete = True

   End Function

   Public Overrides Function GetNewKey() As Boolean
      'Obtains a new key from database procedures and assigns it to the 
      'appropriate field in the dataset.  This routine is called when the user selects
      'the new button.

      BindingContext(myDataset, Me.ZTableName).Current.Item("note_id") = GetKey(Me.ZTableName, "note_id")
      txtNoteId.Text = CStr(BindingContext(myDataset, Me.ZTableName).Current.Item("note_id"))
      ' A new note is tied to the case the form was opened with.
      BindingContext(myDataset, Me.ZTableName).Current.Item("case_id") = CaseId
      txtCaseId.Text = CStr(CaseId)

      Return True

   End Function

   Public Overrides Function SaveBegin() As Boolean

      ' This function is called at the beginning of the save process
      ' Developer.  Use this opportunity to set relations.

      If Me.bNew Then
         AuditBeforeDescription = "Add Misc Note"
         ' The audit text uses the picker's date in short-date form for the current culture.
         AuditAfterDescription = "Add Misc Note: " & dtpNoteDate.Value.ToShortDateString
      Else
         AuditBeforeDescription = "Edit Misc Note"
         AuditAfterDescription = "Edit Misc Note: " & dtpNoteDate.Value.ToShortDateString
      End If


      Return True

   End Function

   Public Overrides Function SaveComplete() As Boolean

      Dim bSwitchedCase As Boolean = False

      If Not gRunningQuixote Then
         If Me.cmbCase.Text <> "" Then
            ' A blank combo text means the trailing blank item is selected, so that check keeps
            ' the lookup within _CaseId; a different id means the user picked another case.
            If CaseId <> _CaseId.Item(Me.cmbCase.SelectedIndex) Then
               If MessageBox.Show("You have requested to change this Note to another Case.  Do you wish to proceed?", "Switch Case Validation", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                  SwitchCase()
                  bSwitchedCase = True
               End If
            End If
         End If
      End If

      ' Case lists only change for a new note or a switched case, while visit lists are refreshed
      ' every time.
      If Me.bNew Or bSwitchedCase Then
         RaiseEvent PopulateCases()
      End If
      RaiseEvent PopulateVisits()

   End Function

   Public Overrides Function ValidateForm() As Boolean

      ' Only records a message through AddErrorMessage; the function itself returns True either
      ' way.
      If cmbReason.Text = Nothing Then
         Me.AddErrorMessage("Please select a value for the Reason field.")
      End If

      Return True

   End Function

   Private Sub loadCaseCombo()

      Dim sSQL As String
      Dim dtrCaseList As SqlClient.SqlDataReader
      Dim dtrExtTypes As SqlClient.SqlDataReader

      Dim sCaseType As String
      Dim sExtType As String
      Dim sCase As String
      Dim i As Integer = 0
      Dim intSelectedIndex As Integer

      'Retrieve the cases from database

      sSQL = "select a.case_id, b.description case_desc, c.description ext_desc, a.ext_case_type_id, min(d.visit_date) visit_date, case_description " & _
         " from cases a " & _
         " left outer join case_type b on a.case_type_id = b.case_type_id " & _
         " left outer join external_case_type c on a.ext_case_type_id = c.ext_case_type_id " & _
         " left outer join visits d on a.case_id = d.case_id " & _
         " where a.patient_id = " & txtPatientId.Text & _
         " group by a.case_id, b.description, c.description, a.ext_case_type_id, case_description order by 1 desc"

      dtrCaseList = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL)


      Do While dtrCaseList.Read

         'Add the case id to the arraylist
         _CaseId.Add(dtrCaseList.Item("case_id"))

         'get the type

         If sNullToEmpty(dtrCaseList.Item("case_description")) <> "" Then

            sCaseType = sNullToEmpty(dtrCaseList.Item("case_description"))

         Else
            sCaseType = sNullToEmpty(dtrCaseList.Item("case_desc"))

         End If

         sExtType = sNullToEmpty(dtrCaseList.Item("ext_desc"))



         ' Column 3 is ext_case_type_id. The mapped description is read on gDBConnection2 because
         ' dtrCaseList is still open on gDBConnection1.
         If Not dtrCaseList.IsDBNull(3) Then
            sSQL = "select description from external_case_type_map a, external_case_type b" & _
               " where a.external_case_type_id = " & dtrCaseList.Item("ext_case_type_id").ToString & _
               " and a.case_type_id = b.ext_case_type_id"

            dtrExtTypes = dbHelper.ExecuteReader(gDBConnection2, CommandType.Text, sSQL)

            If dtrExtTypes.Read Then
               sExtType = dtrExtTypes.Item(0).ToString

            End If
            dtrExtTypes.Close()

         End If

         If gRunningQuixote Then
            sCase = sExtType
            ' In gRunningQuixote mode the label is the external type plus the case type, for
            ' example "Auto - Neck", unless the case type is empty or "Unknown Type".
            If (sCaseType <> "" And sCaseType.Trim <> "Unknown Type") Then
               sCase = sCase & " - " & sCaseType
            End If
         Else
            sCase = sCaseType
         End If

         ' For a case with no visits, dtNullToEmpty gives the zero date, so the First Visit suffix
         ' is left off.
         If Not dtNullToEmpty(dtrCaseList.Item("visit_date")) = #12:00:00 AM# Then
            sCase = sCase & ",  First Visit: " & CType(dtrCaseList.Item("visit_date"), String)

         End If
         Me.cmbCase.Items.Add(sCase)
         ' intSelectedIndex starts at 0. When CaseId is 0 or matches no row, the first entry
         ' (highest case id) is selected, or the blank item if the patient has no cases.
         If CaseId <> 0 And CaseId = dtrCaseList.GetInt32(0) Then 'Bind this up
            intSelectedIndex = i

         End If

         i = i + 1
      Loop

      dtrCaseList.Close()

      ' The blank entry is added last so that indexes 0 to n-1 stay aligned with _CaseId.
      Me.cmbCase.Items.Add("")
      Me.cmbCase.SelectedIndex = intSelectedIndex

   End Sub

   Private Sub SwitchCase()



      Try
         Dim CaseSQL As String
         ' Filtering on the old case id from txtCaseId, the patient and the note id limits the
         ' update to this note.
         CaseSQL = "update patient_misc_notes set case_id = " & _
            _CaseId.Item(Me.cmbCase.SelectedIndex).ToString & _
            " where patient_id = " & txtPatientId.Text & _
            " and case_id = " & txtCaseId.Text & _
            " and note_id = " & txtNoteId.Text


         dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, CaseSQL)

         ' The audit entry records the previous CaseId and the newly chosen case label.
         AuditInsert(Me.ZScreenId, _PatientId, CaseId, CType(BindingContext(myDataset, Me.ZTableName).Current.Item("note_id"), Integer), "", cmbCase.Text, "misc note", "Switch Case: Note " & _
             dtpNoteDate.Value.ToShortDateString(), "M")

      Catch ex As Exception
         ' Errors are only shown to the user, and SaveComplete still treats the case as switched.
         MessageBox.Show(ex.ToString)
      End Try


   End Sub

   Private Sub cmbReason_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbReason.SelectedIndexChanged

      If bLoadComplete Then

         ' Skips an empty selection and the type-name text a bound combo displays for a
         ' DataRowView while its binding is being set up.
         If Me.cmbReason.SelectedValue <> Nothing And cmbReason.Text <> "System.Data.DataRowView" Then

            Dim sSQL As String
            sSQL = "select note_text from note_types where note_type_id =  " & Me.cmbReason.SelectedValue.ToString

            Dim dtr As SqlClient.SqlDataReader
            dtr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL)

            If dtr.Read Then

               ' Replaces whatever is in the note text with the reason's template, or with an
               ' empty string if the template is null.
               txtMiscNote.Text = sNullToEmpty(dtr.Item(0))

            End If
            dtr.Close()
         End If

      End If

   End Sub
End Class
