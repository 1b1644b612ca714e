Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports melralin.solutions.globals.swglobals

' every test shares the program's global connections
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The test database: the SQL Server stand-in started once per run in this process, on a free
''' port, with a new in-memory database made from the schema.sql next to the program; the program's own
''' start then opens its global connections on it.
''' </summary>
Public Module TestDatabase

    Private sConnectionString As String

    Public Sub Connect()
        SyncLock GetType(TestDatabase)
            If sConnectionString Is Nothing Then
                Dim l As New TcpListener(IPAddress.Loopback, 0)
                l.Start()
                Dim nPort As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
                l.Stop()
                Dim sDir As String = Path.GetDirectoryName(GetType(melralin.solutions.chirowrite.patient.StartUp).Assembly.Location)
                SqlServerStandIn.Server.Start(nPort, ":memory:", Path.Combine(sDir, "Database", "schema.sql"))
                sConnectionString = "Server=127.0.0.1," & nPort & ";Database=clinic;User Id=sa;Password=x;Encrypt=false;Pooling=false"
            End If
            If gDBConnection1 Is Nothing OrElse gDBConnection1.State <> ConnectionState.Open Then
                melralin.solutions.chirowrite.patient.StartUp.Setup(sConnectionString)
            End If
        End SyncLock
    End Sub

End Module
