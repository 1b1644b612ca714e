Imports melralin.solutions.globals
Imports melralin.solutions.swdbhelper
Imports melralin.solutions.chirowrite.patient

Public Class StartTests

    <Fact>
    Public Sub SetupOpensConnectionsAndLoadsFlags()
        TestDatabase.Connect()
        dbHelper.ExecuteNonQuery(swglobals.gDBConnection1, CommandType.Text, "UPDATE system_settings SET display_middle_name = 'Y' WHERE system_id = 1")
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
            dbHelper.ExecuteNonQuery(swglobals.gDBConnection1, CommandType.Text, "UPDATE system_settings SET display_middle_name = NULL WHERE system_id = 1")
            swglobals.LoadOptionFlags()
        End Try
    End Sub

    Private Function Connections() As SqlConnection()
        Return {swglobals.gDBConnection1, swglobals.gDBConnection2, swglobals.gDBConnection3, swglobals.gDBConnection4}
    End Function

    <Fact>
    Public Sub PickedPatientOpensPatientEdit()
        TestDatabase.Connect()
        Dim dr As SqlDataReader = dbHelper.ExecuteReader(swglobals.gDBConnection1, CommandType.Text, "SELECT patient_id, last_name FROM patient ORDER BY last_name, first_name")
        dr.Read()
        Dim nPatientId As Integer = CInt(dr("patient_id"))
        Dim sLastName As String = dr("last_name").ToString
        dr.Close()
        Using mw As New MainWindow
            mw.Show()
            Dim ps As PatientSearch = mw.FindPatient()
            ps.Controls.Find("txtSearch", True)(0).Text = sLastName
            CType(ps.Controls.Find("pbSelect", True)(0), Button).PerformClick()
            Dim pe As PatientEdit = mw.MdiChildren.OfType(Of PatientEdit).Single
            Assert.Equal(nPatientId.ToString, pe.Controls.Find("txtPatientId", True)(0).Text)
            Assert.Equal(nPatientId, swglobals.gnCurrentPatientId)
        End Using
    End Sub

End Class
