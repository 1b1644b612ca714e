' Shows a list of the patient's other cases and lets the user pick one to copy from or switch to.
' The constructor stores the patient and case ids and fills the list straight away. Setting
' bSwitchCase before the form loads relabels the button and centers the form. Clicking the button
' audits the chosen row, raises CopyCase with its case id, then closes the form.
Imports System.Data.SqlClient
Imports Melralin.Solutions.swdbhelper.dbHelper
Imports Melralin.Solutions.globals.swglobals
Imports Melralin.Solutions.swWindowControls

Public Class PatientCaseCopy
    Inherits melralin.solutions.swfrmStandard.swfrmStandard

#Region "  Class Level Variables  "
    Private PatientId As Int32
    Private CaseId As Int32
#End Region

#Region "  Events  "
    Public Event CopyCase(ByVal CaseId As Int32)
#End Region

#Region "  Constructors  "
    Public Sub New(ByVal pnPatientId As Int32, ByVal pnCaseId As Int32)
        MyBase.New()
        InitializeComponent()

        PatientId = pnPatientId
        CaseId = pnCaseId

        ' loadCases reads PatientId and CaseId, so both must be assigned before this call.
        loadCases()

    End Sub
#End Region

#Region "  Public Methods and Functions  "
    ''' <summary>
    ''' Also picks the audit prefix in pbCopy_Click, so it changes the wording even if it is set
    ''' after load.
    ''' </summary>
    Public bSwitchCase As Boolean
    Public Overrides Function LoadComplete(ByVal bnew As Boolean) As Boolean
        If bSwitchCase = True Then
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.pbCopy.Text = "Switch Case"
        End If


    End Function
#End Region

#Region "  Private Methods and Functions  "
    Private Sub loadCases()

        Dim sql As String
        Dim CaseDesc As String
        Dim ExtDesc As String
        Dim StatusDesc As String
        Dim FullCaseDesc As String
        Dim CurRow As Integer = 0
        Dim CurSelectedRow As Integer
        Dim rdr As SqlDataReader
        Dim rdrTemp As SqlDataReader
        Dim lvi As ListViewItem
        Dim FirstVisitDate As DateTime


        ' Left joins keep cases that have no type or no visits. Grouping collapses visit rows to
        ' one row per case, with min giving the earliest visit date. The current case is left out
        ' by the case_id filter.
        sql = "select a.case_id, b.description case_desc, c.description ext_desc, a.ext_case_type_id, " _
            & "a.case_description, min(d.visit_date) visit_date, a.status " _
            & " from cases a " _
            & " left outer join case_type b on a.case_type_id = b.case_type_id " _
            & " left outer join external_case_type c on a.ext_case_type_id = c.ext_case_type_id " _
            & " left outer join visits d on a.case_id = d.case_id " _
            & " where a.patient_id = " & PatientId.ToString _
            & " and a.case_id != " & CaseId.ToString _
            & " group by a.case_id, b.description, c.description, a.ext_case_type_id, a.case_description, a.status" _
            & " order by a.status, a.case_id"

        rdr = ExecuteReader(gDBConnection1, CommandType.Text, sql)

        While rdr.Read()

            CaseDesc = sNullToEmpty(rdr("case_desc"))
            ExtDesc = sNullToEmpty(rdr("ext_desc"))
            ' Column 3 is ext_case_type_id. When it is set, a description found through the map
            ' table replaces the joined one. A second connection is used because rdr still holds
            ' gDBConnection1 open.
            If Not rdr.IsDBNull(3) Then
                sql = "select description from external_case_type_map a, external_case_type b " _
                    & "where a.external_case_type_id = " & rdr("ext_case_type_id").ToString _
                    & " and a.case_type_id = b.ext_case_type_id"
                rdrTemp = ExecuteReader(gDBConnection2, CommandType.Text, sql)
                If rdrTemp.Read() Then
                    ExtDesc = rdrTemp.Item(0).ToString
                End If
                rdrTemp.Close()
            End If
            ' In this mode the label leads with the external type, so ExtDesc "A" with CaseDesc
            ' "B" gives "A - B". Otherwise free-text case_description takes precedence over the
            ' type description.
            If gRunningQuixote Then
                FullCaseDesc = ExtDesc
                'only display the CaseDesc if it is not null/empty
                If CaseDesc <> "" And CaseDesc.Trim <> "Unknown Type" Then
                    FullCaseDesc = FullCaseDesc & " - " & CaseDesc
                End If
            Else
                If sNullToEmpty(rdr("case_description")) <> "" Then
                    FullCaseDesc = sNullToEmpty(rdr("case_description"))
                Else
                    FullCaseDesc = CaseDesc
                End If

            End If

            ' A case without visits gets a null min(visit_date) from the left join, so no date
            ' suffix is added.
            If dtNullToEmpty(rdr("visit_date")) <> Nothing Then
                FullCaseDesc = FullCaseDesc & ",  First Visit: " & CStr(rdr("visit_date"))
            End If
            StatusDesc = sNullToEmpty(rdr("status"))
            ' A null or blank status is shown as Active.
            If StatusDesc = "" Then StatusDesc = "Active"

            lvi = New ListViewItem(CStr(rdr("case_id")))
            lvi.SubItems.Add(FullCaseDesc)
            lvi.SubItems.Add(StatusDesc)
            lvCases.AddRow(lvi)

            If CaseId <> 0 And CaseId = rdr.GetInt32(0) Then CurSelectedRow = CurRow
            CurRow = CurRow + 1


        End While
        rdr.Close()

        ' Preselecting the first row lets the button act without the user clicking a row.
        If lvCases.Items.Count > 0 Then
            lvCases.Focus()
            lvCases.Items(0).Selected = True
            lvCases.Select()
        End If

    End Sub

#End Region

#Region "  Control Event Handlers  "
    Private Sub pbCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCopy.Click
        Dim sSwitchType As String = "Copying Case - "
        Dim SelectedCaseId As Integer

        If bSwitchCase Then sSwitchType = "Switch Case - "

        If lvCases.SelectedItems.Count > 0 Then
            ' Column 0 holds the case id as text, so it is parsed back to an integer. Column 1
            ' holds the built description used in the audit text.
            SelectedCaseId = CInt(lvCases.Items(lvCases.SelectedIndices(0)).SubItems(0).Text)
            AuditInsert(Me.ZScreenId, _
                                  gnCurrentPatientId, _
                                  0, 0, _
                                  sSwitchType & lvCases.Items(lvCases.SelectedIndices(0)).SubItems(1).Text, "", "patient", "Copy Case", "Y")

            RaiseEvent CopyCase(SelectedCaseId)
        End If
        ' The form closes even when no row is selected, in which case no event is raised.
        Me.Close()
    End Sub
#End Region

End Class
