Imports melralin.solutions.globals
Imports melralin.solutions.chirowrite.patient

Public Class StartTests

    <Fact>
    Public Sub SetupOpensConnectionsAndLoadsFlags()
        TestDatabase.Connect()
        Exec("UPDATE system_settings SET display_middle_name = 'Y' WHERE system_id = 1")
        ' Connect reruns the program's setup only when the first connection is not open. Closing
        ' all four forces a fresh setup, which reloads the flag just written.
        For Each conn As SqlConnection In Connections()
            conn.Close()
        Next
        Try
            TestDatabase.Connect()
            For Each conn As SqlConnection In Connections()
                Assert.Equal(ConnectionState.Open, conn.State)
            Next
            Assert.True(swglobals.gDisplayMiddleName)
            Assert.Equal(1, swglobals.gnMiscPatientId)
        Finally
            ' Puts the setting back and reloads the flags, so later tests in the shared process
            ' see the usual value.
            Exec("UPDATE system_settings SET display_middle_name = NULL WHERE system_id = 1")
            swglobals.LoadOptionFlags()
        End Try
    End Sub

    Private Function Connections() As SqlConnection()
        Return {swglobals.gDBConnection1, swglobals.gDBConnection2, swglobals.gDBConnection3, swglobals.gDBConnection4}
    End Function

    <Fact>
    Public Sub PickedPatientOpensPatientEdit()
        TestDatabase.Connect()
        ' First throws when the patient table is empty. The first patient by name is the one the
        ' search is expected to pick.
        Dim a As Object() = Rows("SELECT patient_id, last_name FROM patient ORDER BY last_name, first_name").First
        Dim nPatientId As Integer = CInt(a(0))
        Dim sLastName As String = a(1).ToString
        Using mw As New MainWindow
            mw.Show()
            Dim ps As PatientSearch = mw.FindPatient()
            Ctl(Of Control)(ps, "txtSearch").Text = sLastName
            ' Press first selects any tab page holding the button, then clicks it.
            Press(ps, "pbSelect")
            ' Single requires exactly one PatientEdit among the main window's children.
            Dim pe As PatientEdit = mw.MdiChildren.OfType(Of PatientEdit).Single
            Assert.Equal(nPatientId.ToString, Ctl(Of Control)(pe, "txtPatientId").Text)
            Assert.Equal(nPatientId, swglobals.gnCurrentPatientId)
        End Using
    End Sub

End Class
