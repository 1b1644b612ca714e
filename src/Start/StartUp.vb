Imports System.Configuration
Imports System.Data.SqlClient
Imports melralin.solutions.globals.swglobals

''' <summary>
''' Starts the patient module: settings from the .config file, the four global connections, the
''' option flags and system settings, then the main window.
''' </summary>
Public Module StartUp

    Public Sub Main()
        Dim s As Specialized.NameValueCollection = ConfigurationManager.AppSettings
        Application.EnableVisualStyles()
        gnEmployeeId = CInt(s("EmployeeId"))
        gSystemOfficeId = CInt(s("OfficeId"))
        Setup(s("ConnectionString"))
        Application.Run(New MainWindow)
    End Sub

    Public Sub Setup(ByVal sConnectionString As String)
        gDBConnection1 = OpenConnection(sConnectionString)
        gDBConnection2 = OpenConnection(sConnectionString)
        gDBConnection3 = OpenConnection(sConnectionString)
        gDBConnection4 = OpenConnection(sConnectionString)
        LoadOptionFlags()
    End Sub

    Private Function OpenConnection(ByVal sConnectionString As String) As SqlConnection
        Dim conn As New SqlConnection(sConnectionString)
        conn.Open()
        Return conn
    End Function

End Module
