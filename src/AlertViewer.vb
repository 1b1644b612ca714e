' Shows one alert in a form and acts on it when the form closes. The constructor records the
' patient or employee, the alert and its kind, and hides the on/off choice for kind 2.
' LoadComplete then reads the alert from case_alerts, patient_alerts or employee_alerts and
' appends a name to the caption. Closing uses the same three values: a patient alert turned off is
' marked InActive, and any kind other than 1 deletes the employee alert row, so viewing such an
' alert removes it.
Imports melralin.solutions.globals.swglobals
Imports melralin.solutions.swdbhelper

Public Class AlertViewer

    ''' <summary>
    ''' A value of 1 selects patient or case alerts; any other value takes the employee_alerts path
    ''' in both LoadComplete and the Closing handler.
    ''' </summary>
    Private _AlertType As Integer
    ''' <summary>
    ''' Holds the employee id when the alert kind is not 1.
    ''' </summary>
    Private _PatientId As Integer
    Private _AlertId As Integer

    Public WindowTitle As String

    Public Sub New(ByVal PatientId As Integer, ByVal AlertId As Integer, ByVal AlertType As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        _PatientId = PatientId
        _AlertId = AlertId
        _AlertType = AlertType
        cmbType.LoadComboBox()

        Me.ColorCheckedControls = True

        rbOff.ZCheckedColor = 2
        rbOff.bInitialized = True
        rbOn.ZCheckedColor = 2
        rbOn.bInitialized = True


        ' Employee alerts are deleted on close whatever is chosen, so the radio buttons are hidden
        ' for them.
        If _AlertType = 2 Then
            rbOff.Visible = False
            rbOn.Visible = False
            lblDescription.Text = "Patient:"
            rbOff.Visible = False
            rbOn.Visible = False
        End If

        If WindowTitle <> "" Then Me.Text = WindowTitle
        'Add any initialization after the InitializeComponent() call
    End Sub

    Public Overrides Function LoadComplete(ByVal bnew As Boolean) As Boolean
        Const cnNONE As String = ""
        Dim sSQL As String = cnNONE
        Dim reader As SqlClient.SqlDataReader
        Dim strName As String = ""
        Dim found As Boolean
        If _AlertType = 1 Then
            If _AlertId < 0 Then
                ' A negative id selects a case alert, so -7 reads case_alerts row 7.
                sSQL = "select alert_type_id, description, message_text, occurs from case_alerts where alert_id = " & (-_AlertId).ToString
            Else
                sSQL = "select alert_type_id, description, message_text, occurs from patient_alerts where patient_id = " & _PatientId.ToString & " and alert_id = " & _AlertId.ToString
            End If
        Else
            lblDescription.Text = "Patient:"
            sSQL = "select alert_type_id, description, message_text from employee_alerts where employee_id = " & _PatientId.ToString & " and alert_id = " & _AlertId.ToString
            ' found stays False for patient and case alerts, which triggers the patient name
            ' lookup below; for employee alerts the description itself becomes the caption name.
            found = True
        End If

        reader = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
        While reader.Read
            txtDescription.Text = sNullToEmpty(reader("description"))
            txtMessage.Text = sNullToEmpty(reader("message_text"))
            cmbType.SelectedValue = intNullToEmpty(reader("alert_type_id"))
            If _AlertType = 1 Then
                ' An alert stored as "Next Time" opens with rbOff preselected, so closing a
                ' positive-id patient alert unchanged marks it InActive.
                If sNullToEmpty(reader("occurs")) = "Next Time" Then
                    rbOff.Checked = True
                End If
            End If
            ' If several rows match, the last row read sets every field and the name.
            If found Then
                strName = sNullToEmpty(reader("description"))
            End If
        End While

        reader.Close()

        If Not found Then

            sSQL = "select first_name, last_name, nick_name " & _
                    "from patient " & _
                    "where patient_id = " & _PatientId.ToString

            Dim strLastName, strFirstName, strNickName As String
            reader = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
            While reader.Read
                strNickName = sNullToEmpty(reader("nick_name"))
                strLastName = sNullToEmpty(reader("last_name"))
                strFirstName = sNullToEmpty(reader("first_name"))

                ' With gNickNameRule "Combine", first name Ann and nickname Annie give Ann
                ' "Annie"; "Replace" gives Annie; any other rule ignores the nickname.
                If strNickName <> "" Then
                    If gNickNameRule = "Replace" Then
                        strFirstName = strNickName
                    ElseIf gNickNameRule = "Combine" Then
                        strFirstName &= " """ & strNickName & """"
                    End If
                End If
                strName = strFirstName & " " & strLastName
            End While

            reader.Close()

        End If

        ' When no row matched, the caption is left as it was.
        If strName <> "" Then
            Me.Text = Me.Text & " - " & strName
        End If

    End Function

    Private Sub AlertViewer_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim sSQL As String = ""
        If _AlertType = 1 Then
            ' Only "Turn Alert OFF" on a patient alert writes anything; a case alert has no status.
            If rbOff.Checked And _AlertId > 0 Then
                sSQL = "update patient_alerts set status = 'InActive' where patient_id = " & _PatientId.ToString & " and alert_id = " & _AlertId.ToString
            End If
        Else
            ' This runs on every close for any alert kind other than 1, whatever the user chose.
            sSQL = "delete from employee_alerts where employee_id = " & _PatientId.ToString & " and alert_id = " & _AlertId.ToString
        End If
        ' An empty statement means there is nothing to write, so no database call is made.
        If sSQL <> "" Then
            dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSQL)
        End If
    End Sub
End Class
