Imports System.Data.SqlClient
Imports melralin.solutions.globals.swglobals
Imports melralin.solutions.swdbhelper

Public Class PatientTab
    ''' <summary>Who opened the patient search.</summary>
    Public Enum PatientEnum
        MainMenu
        PatientPayment
    End Enum
End Class

''' <summary>
''' Lists the patients whose last or first name starts with the typed text and raises
''' PatientSelected for the one picked.
''' </summary>
Public Class PatientSearch
    Inherits Form

    ''' <summary>
    ''' Raised with the patient id, the "Last, First" text, whether the search came from the main
    ''' menu, and a visit id that is always 0 here.
    ''' </summary>
    Public Event PatientSelected As PatientSelectedEventHandler

    Friend WithEvents txtSearch As New TextBox
    Friend WithEvents lvPatients As New ListView
    Friend WithEvents pbSelect As New Button
    Private _Mode As PatientTab.PatientEnum

    Public Sub New(ByVal mode As PatientTab.PatientEnum)
        MyBase.New()
        _Mode = mode
        Text = "Find Patient"
        ClientSize = New Size(420, 320)
        txtSearch.Name = "txtSearch"
        txtSearch.Dock = DockStyle.Top
        lvPatients.Name = "lvPatients"
        lvPatients.Dock = DockStyle.Fill
        lvPatients.View = View.Details
        lvPatients.FullRowSelect = True
        lvPatients.HideSelection = False
        lvPatients.MultiSelect = False
        lvPatients.Columns.Add("Name", 260)
        lvPatients.Columns.Add("Date of Birth", 120)
        pbSelect.Name = "pbSelect"
        pbSelect.Text = "Select"
        pbSelect.Dock = DockStyle.Bottom
        ' lvPatients goes in first so it sits at index 0; docking lays out the later-added
        ' controls first, leaving the Fill list the space between the text box and the button.
        Controls.AddRange(New Control() {lvPatients, txtSearch, pbSelect})
        AcceptButton = pbSelect
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        Dim sSQL As String = "SELECT patient_id, last_name, first_name, date_of_birth FROM patient WHERE last_name LIKE @name OR first_name LIKE @name ORDER BY last_name, first_name"
        Dim dr As SqlDataReader
        lvPatients.Items.Clear()
        ' Blank text clears the list without querying.
        If txtSearch.Text.Trim = "" Then Return
        ' Prefix match on either name: "smi" is sent as "smi%", finding Smith and also a first
        ' name such as Smita.
        dr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL, New SqlParameter("@name", txtSearch.Text.Trim & "%"))
        While dr.Read
            Dim li As New ListViewItem(sNullToEmpty(dr("last_name")) & ", " & sNullToEmpty(dr("first_name")))
            li.SubItems.Add(If(IsDBNull(dr("date_of_birth")), "", dtNullToEmpty(dr("date_of_birth")).ToShortDateString))
            ' The id is kept in Tag and read back with CInt when the row is chosen.
            li.Tag = intNullToEmpty(dr("patient_id"))
            lvPatients.Items.Add(li)
        End While
        dr.Close()
        ' Preselecting the first match lets Enter, through AcceptButton, choose it without a
        ' click.
        If lvPatients.Items.Count > 0 Then lvPatients.Items(0).Selected = True
    End Sub

    Private Sub pbSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSelect.Click, lvPatients.DoubleClick
        ' Nothing happens without a selection, e.g. before any search.
        If lvPatients.SelectedItems.Count = 0 Then Return
        Dim li As ListViewItem = lvPatients.SelectedItems(0)
        RaiseEvent PatientSelected(CInt(li.Tag), li.Text, _Mode = PatientTab.PatientEnum.MainMenu, 0)
        Close()
    End Sub

End Class
