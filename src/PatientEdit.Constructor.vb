Imports melralin.solutions
Imports melralin.solutions.globals
Imports melralin.solutions.chirowrite.complaints
Imports melralin.solutions.chirowrite.treatment
Imports melralin.solutions.chirowrite.billing
Imports melralin.solutions.chirowrite.openitem
Imports melralin.solutions.chirowrite.scheduler
Imports melralin.solutions.chirowrite.renewal
Imports Meltalix.clinicals
Imports melralin.solutions.swWindowControls
Imports System.threading


Partial Public Class PatientEdit
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave



    Public Event PatientSelected As PatientSelectedEventHandler


    Dim bSavePerformed As Boolean = False
    ''' <summary>
    ''' VisitId stays 0 unless a caller sets it.
    ''' </summary>
    Public VisitId As Integer = 0

    ''' <summary>
    ''' Builds the screen for one patient. Pass 0 to add a patient or an existing id to edit one.
    ''' Lookup lists load here, before the form is shown.
    ''' </summary>
    Public Sub New(ByVal pnPatientId As Integer, ByVal psPatientName As String)
        MyBase.New()

        InitializeComponent()


        ' The combos exist only after InitializeComponent, so loading has to follow it.
        cmbState.LoadComboBox()
        cmbTitle.LoadComboBox()
        cmbKinRelationship.LoadComboBox()
        cmbSmsProvider.LoadComboBox()
        cmbRace.LoadComboBox()
        cmbEthnicity.LoadComboBox()
        cmbLanguage.LoadComboBox()
        cmbMaritalStatus.LoadComboBox()
        cmbStatus.LoadComboBox()
        cmbPreferedContact.LoadComboBox()
        ' The race list is loaded for this patient id, so a new patient (id 0) has no saved races
        ' to select.
        LoadRacesList(pnPatientId)
        cmbSource.LoadComboBox()

        ' Clear the source only after LoadComboBox has filled the list, so a new or existing
        ' patient starts with no source picked. Setting both the value and the index to -1 leaves
        ' no item selected.
        cmbSource.SelectedValue = -1
        cmbSource.SelectedIndex = -1
        ' A patient id of 0 means a new record. bWasNew records which mode the screen opened in,
        ' and psPatientName is used only in the edit title.
        If pnPatientId = 0 Then
            Me.Text = "Add New Patient"
            bWasNew = True
        Else
            Me.Text = "Edit Patient " & psPatientName
            bWasNew = False
        End If
        ' A new patient shows "0" here until a save assigns a real id.
        txtPatientId.Text = pnPatientId.ToString()

        If gRunningQuixote = True Then
            ' hide the external patient id
            lblEclipsePatientId.Visible = False
            txtEclipsePatientId.Visible = False
        End If

        ' When Eclipse is off, the same text box is rebound to the external id column with an
        ' empty data type.
        If gEclipseEnabled = False Then
            ' set the column name to be the the field that displays in the GUI
            txtEclipsePatientId.ZColumnName = "external_patient_id"
            txtEclipsePatientId.ZDataType = ""
        End If

        ' This is the second gRunningQuixote check. Together with the first, that setting both
        ' hides the external id and locks Address1.
        If gRunningQuixote = True Then
            ' we fill out the patient address on other screens, so we want to prevent inadvertent changes here because of how we "link" Address2 to notify optin
            txtAddress1.Enabled = False
        End If

        If gPMPVersion = True Then
            'Not collecting these fields in the PMP version
            lblMaritalStatus.Visible = False
            lblRace.Visible = False
            lblSSN.Visible = False
            lblEthnicity.Visible = False
            txtSsn.Visible = False
            cmbMaritalStatus.Visible = False
            cmbRace.Visible = False
            cmbEthnicity.Visible = False
            lvRace.Visible = False
        End If

        ' This block only renames the labels and hides the race list view. The race and ethnicity
        ' combos stay visible unless the PMP block above also ran.
        If gEnableCanadianSettings Or gEnableAustralianSettings Then
            ' change state label
            lblState.Text = "Province:"
            lblZip.Text = "Postal Code:"

            ' hide race/ethnicity
            lvRace.Visible = False
        End If

        ' hide schedule pane if we do not run scheduler
        If gSchedulerEnabled = False Then
            ' A TabPage cannot be hidden through Visible, so the scheduling tab is removed from
            ' the control instead. RemoveByKey matches on TabPage3.Name and does nothing if no
            ' page has that name.
            TabControl1.TabPages.RemoveByKey(TabPage3.Name)
        End If

    End Sub

    ''' <summary>
    ''' The designer components container is disposed only on an explicit dispose, and only when it
    ''' was created; the base form is always disposed afterwards.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Dim races1 As String = ""
    Dim aSelectedPatientRaces As New ArrayList
End Class
