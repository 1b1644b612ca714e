' Stand-in for Microsoft SQL Server: a small TDS 7.4 listener on 127.0.0.1 that Mono's
' System.Data.SqlClient talks to. Every batch is rewritten from T-SQL into SQLite's dialect and run
' on one SQLite database file (Mono.Data.Sqlite, Debian's libsqlite3).
' Usage: SqlServerStandIn.exe <port> <database file> <schema.sql>
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports Mono.Data.Sqlite

''' <summary>
''' Serves clients on a loopback TCP port, starting one background thread per accepted connection
''' that runs a Session, and all sessions share the single SQLite connection Db. Start opens the
''' database file and runs the schema only when that file did not yet exist. It then fills ColTypes
''' and IdentityTables before it begins listening.
''' </summary>
Public Class Server

    Friend Shared Db As SqliteConnection
    Friend Shared DbLock As New Object
    ' declared type of every column name (first MONEY/DECIMAL wins), text columns, identity tables
    Friend Shared ColTypes As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Friend Shared IdentityTables As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
    Private Shared oListener As TcpListener

    Public Shared Sub Main(ByVal args() As String)
        If args.Length < 3 Then
            Console.Error.WriteLine("usage: SqlServerStandIn.exe <port> <database file> <schema.sql>")
            Environment.Exit(2)
        End If
        Start(CInt(args(0)), args(1), args(2))
        Console.WriteLine("SqlServerStandIn listening on 127.0.0.1," & args(0))
        Thread.Sleep(Timeout.Infinite)
    End Sub

    Public Shared Sub Start(ByVal port As Integer, ByVal dbFile As String, ByVal schemaFile As String)
        Dim bNew As Boolean = Not File.Exists(dbFile)
        SqliteFunction.RegisterFunction(GetType(NoCase))
        Db = New SqliteConnection("Data Source=" & dbFile)
        Db.Open()
        If bNew Then CreateDatabase(File.ReadAllText(schemaFile))
        LoadColumnTypes()
        oListener = New TcpListener(IPAddress.Loopback, port)
        oListener.Start()
        Dim t As New Thread(AddressOf AcceptLoop)
        t.IsBackground = True
        t.Start()
    End Sub

    Public Shared Sub [Stop]()
        If oListener IsNot Nothing Then oListener.Stop()
        SyncLock DbLock
            If Db IsNot Nothing Then Db.Close()
        End SyncLock
    End Sub

    Private Shared Sub AcceptLoop()
        Try
            Do
                Dim c As TcpClient = oListener.AcceptTcpClient()
                Dim s As New Session(c)
                Dim t As New Thread(AddressOf s.Run)
                t.IsBackground = True
                t.Start()
            Loop
        Catch ex As Exception
            ' listener stopped
        End Try
    End Sub

    Friend Shared Function Sqlite(ByVal sql As String) As SqliteCommand
        Dim cmd As SqliteCommand = Db.CreateCommand()
        cmd.CommandText = sql
        Return cmd
    End Function

    ' Runs the schema, then adds triggers that keep MONEY/DECIMAL columns at their scale, so that
    ' balances carry no binary floating-point residues.
    Private Shared Sub CreateDatabase(ByVal schema As String)
        Using tr = Db.BeginTransaction()
            Sqlite(schema).ExecuteNonQuery()
            Dim tables As New List(Of String)
            Using r = Sqlite("select name from sqlite_master where type = 'table' and name not like 'sqlite%'").ExecuteReader()
                While r.Read() : tables.Add(r.GetString(0)) : End While
            End Using
            For Each t In tables
                Dim cols As New List(Of String), sets As New List(Of String)
                Using r = Sqlite("pragma table_info(""" & t & """)").ExecuteReader()
                    While r.Read()
                        Dim nScale As Integer = DecimalScale(r.GetString(2))
                        If nScale >= 0 Then
                            cols.Add(r.GetString(1))
                            sets.Add(r.GetString(1) & " = round(" & r.GetString(1) & ", " & nScale & ")")
                        End If
                    End While
                End Using
                If cols.Count = 0 Then Continue For
                Dim sBody As String = " ON " & t & " BEGIN UPDATE " & t & " SET " & String.Join(", ", sets) & " WHERE rowid = new.rowid; END;"
                ' These triggers round each decimal column after every insert and update, but
                ' SQLite still stores the values as binary numbers, unlike SQL Server, which
                ' stores DECIMAL and MONEY as exact fixed-point values.
                Sqlite("CREATE TRIGGER " & t & "__round_i AFTER INSERT" & sBody).ExecuteNonQuery()
                Sqlite("CREATE TRIGGER " & t & "__round_u AFTER UPDATE OF " & String.Join(", ", cols) & sBody).ExecuteNonQuery()
            Next
            tr.Commit()
        End Using
    End Sub

    ' scale of a MONEY/DECIMAL/NUMERIC declared type, -1 for other types
    Friend Shared Function DecimalScale(ByVal sType As String) As Integer
        sType = sType.ToUpperInvariant()
        If sType.Contains("MONEY") Then Return 4
        If Not (sType.StartsWith("DECIMAL") OrElse sType.StartsWith("NUMERIC")) Then Return -1
        Dim m = RegularExpressions.Regex.Match(sType, ",\s*(\d+)")
        Return If(m.Success, CInt(m.Groups(1).Value), 0)
    End Function

    Private Shared Sub LoadColumnTypes()
        Dim tables As New List(Of String)
        Using r = Sqlite("select name, sql from sqlite_master where type = 'table' and name not like 'sqlite%'").ExecuteReader()
            While r.Read()
                tables.Add(r.GetString(0))
                If r.GetString(1).ToUpperInvariant().Contains("AUTOINCREMENT") Then IdentityTables.Add(r.GetString(0))
            End While
        End Using
        For Each t In tables
            Using r = Sqlite("pragma table_info(""" & t & """)").ExecuteReader()
                While r.Read()
                    Dim sName As String = r.GetString(1), sType As String = r.GetString(2)
                    If Not ColTypes.ContainsKey(sName) OrElse DecimalScale(sType) >= 0 Then ColTypes(sName) = sType
                End While
            End Using
        Next
    End Sub

End Class

' SQL Server's default collation for COLLATE NOCASE columns: case-insensitive, trailing blanks ignored.
<SqliteFunction(Name:="NOCASE", FuncType:=FunctionType.Collation)>
Friend Class NoCase
    Inherits SqliteFunction

    Public Overrides Function Compare(ByVal x As String, ByVal y As String) As Integer
        Return String.Compare(x.TrimEnd(" "c), y.TrimEnd(" "c), StringComparison.OrdinalIgnoreCase)
    End Function
End Class
