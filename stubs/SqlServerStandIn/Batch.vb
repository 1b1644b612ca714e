' Part of the SQL Server stand-in: runs one T-SQL batch on SQLite. The batch is split into
' statements; DECLARE, SET, SELECT @v = ..., IF/ELSE and BEGIN..END are interpreted here, every
' other statement is rewritten into SQLite's dialect (variables go in as literals) and run.
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Friend Class Tok
    Public K As Char ' w word, q quoted name, n number, s string, v variable, p punctuation, r raw SQL
    Public T As String

    Sub New(ByVal k As Char, ByVal t As String)
        Me.K = k : Me.T = t
    End Sub

    Function IsWord(ByVal ParamArray words() As String) As Boolean
        Return K = "w"c AndAlso words.Contains(T.ToUpperInvariant())
    End Function
End Class

Friend Class SqlError
    Inherits Exception
    Public Number As Integer

    Sub New(ByVal n As Integer, ByVal msg As String)
        MyBase.New(msg)
        Number = n
    End Sub
End Class

Friend Structure ColKind
    Public Type As Byte ' TDS type: &H26 INTN, &H68 BITN, &H6D FLTN, &H6E MONEYN, &H6A DECIMALN, &H6F DATETIMN, &HE7 NVARCHAR, &HA5 VARBINARY
    Public Len As Integer
    Public Prec, Scale As Byte
    Public Name As String

    Sub New(ByVal t As Byte, ByVal n As Integer, Optional ByVal p As Integer = 0, Optional ByVal s As Integer = 0)
        Type = t : Len = n : Prec = CByte(p) : Scale = CByte(s)
    End Sub
End Structure

Friend Class Result
    Public Cols As ColKind()
    Public Rows As New List(Of Object())
End Class

Friend Class Batch

    Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Private Shared ReadOnly StmtWords As String() = {"SELECT", "INSERT", "UPDATE", "DELETE", "DECLARE", "IF", "BEGIN", "END", "ELSE", "SET", "WHILE",
        "EXEC", "EXECUTE", "CREATE", "DROP", "ALTER", "TRUNCATE", "COMMIT", "ROLLBACK", "PRINT", "RETURN"}
    Private oSession As Session
    Private oOut As Tokens
    Private nDone As Byte
    Private Vars As Dictionary(Of String, Object)
    Private ScopeIdentity As Object = DBNull.Value
    Private nRowCount As Long

    ' Writes the results of each statement (DONE with DONE_MORE); False after an error (ERROR token written).
    Friend Shared Function Run(ByVal sql As String, ByVal params As Dictionary(Of String, Object), ByVal s As Session, ByVal w As Tokens, ByVal nDoneToken As Byte) As Boolean
        Dim b As New Batch With {.oSession = s, .oOut = w, .nDone = nDoneToken, .Vars = If(params, New Dictionary(Of String, Object))}
        Try
            SyncLock Server.DbLock
                Dim segs As List(Of List(Of Tok)) = SplitStatements(Tokenize(sql))
                Dim i As Integer = 0
                While i < segs.Count
                    b.RunSegment(segs, i, True)
                End While
            End SyncLock
            Return True
        Catch ex As Exception
            ' Any failure ends the whole batch here with one ERROR token, and later statements
            ' never run. In SQL Server, an error such as a duplicate key (2627) or a NULL written
            ' to a NOT NULL column (515) ends only its own statement, and the batch goes on.
            Dim sMsg As String = ex.Message.Trim()
            If TypeOf ex Is SqliteException Then sMsg = sMsg.Substring(sMsg.LastIndexOf(vbLf) + 1)
            ' A failure that none of the tests below recognises keeps 50000. SQL Server uses that
            ' number for a RAISERROR given message text, not for errors of its own.
            Dim nNumber As Integer = 50000
            If TypeOf ex Is SqlError Then
                nNumber = DirectCast(ex, SqlError).Number
            ElseIf sMsg.Contains("no such table") Then
                nNumber = 208
            ElseIf sMsg.Contains("no such column") Then
                nNumber = 207
            ElseIf sMsg.Contains("ambiguous column") Then
                nNumber = 209
            ElseIf sMsg.Contains("UNIQUE constraint") Then
                nNumber = 2627
            ElseIf sMsg.Contains("NOT NULL constraint") Then
                nNumber = 515
            ElseIf sMsg.Contains("syntax error") OrElse sMsg.Contains("unrecognized token") OrElse sMsg.Contains("incomplete input") Then
                nNumber = 102
            ElseIf TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException Then
                nNumber = 245
            End If
            Console.Error.WriteLine("SqlServerStandIn: error " & nNumber & ": " & sMsg & vbLf & "  in: " & sql)
            w.Err(nNumber, sMsg)
            Return False
        End Try
    End Function

    '----- tokens and statements

    Private Shared ReadOnly TokRe As New Regex("\G(?:(?<n>(?:\d+\.?\d*|\.\d+)(?:[eE][-+]?\d+)?)|(?<v>@@?[\w#$@]+)|(?<w>[A-Za-z_#][\w#$]*)|(?<p><>|!=|<=|>=|\|\||!<|!>|.))", RegexOptions.Singleline)

    Friend Shared Function Tokenize(ByVal sql As String) As List(Of Tok)
        Dim toks As New List(Of Tok)
        Dim i As Integer = 0
        While i < sql.Length
            Dim c As Char = sql(i)
            If Char.IsWhiteSpace(c) Then
                i += 1
            ElseIf c = "-"c AndAlso i + 1 < sql.Length AndAlso sql(i + 1) = "-"c Then
                i = sql.IndexOf(vbLf, i) : If i < 0 Then i = sql.Length
            ElseIf c = "/"c AndAlso i + 1 < sql.Length AndAlso sql(i + 1) = "*"c Then
                i = sql.IndexOf("*/", i + 2) : i = If(i < 0, sql.Length, i + 2)
            ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso i + 1 < sql.Length AndAlso sql(i + 1) = "'"c) Then
                If c <> "'"c Then i += 1
                Dim sb As New StringBuilder
                i += 1
                Do
                    Dim j As Integer = sql.IndexOf("'"c, i)
                    If j < 0 Then Throw New SqlError(105, "Unclosed quotation mark after the character string '" & sql.Substring(i) & "'.")
                    sb.Append(sql, i, j - i)
                    i = j + 1
                    If i < sql.Length AndAlso sql(i) = "'"c Then sb.Append("'"c) : i += 1 Else Exit Do
                Loop
                toks.Add(New Tok("s"c, sb.ToString()))
            ElseIf c = "["c OrElse c = """"c Then
                Dim j As Integer = sql.IndexOf(If(c = "["c, "]"c, """"c), i + 1)
                If j < 0 Then j = sql.Length
                toks.Add(New Tok("q"c, sql.Substring(i + 1, j - i - 1)))
                i = j + 1
            Else
                Dim m As Match = TokRe.Match(sql, i)
                If m.Groups("n").Success Then
                    toks.Add(New Tok("n"c, m.Value))
                ElseIf m.Groups("v").Success Then
                    toks.Add(New Tok("v"c, m.Value.ToLowerInvariant()))
                Else
                    toks.Add(New Tok(If(m.Groups("w").Success, "w"c, "p"c), m.Value))
                End If
                i += m.Length
            End If
        End While
        Return toks
    End Function

    ' Splits a batch at ';' and at the first keyword of each statement (T-SQL needs no separator).
    ' BEGIN, END and ELSE are segments of their own.
    Friend Shared Function SplitStatements(ByVal toks As List(Of Tok)) As List(Of List(Of Tok))
        Dim segs As New List(Of List(Of Tok))
        Dim cur As New List(Of Tok)
        Dim nDepth, nCase As Integer
        Dim bOpen As Boolean ' INSERT before its VALUES/SELECT, UPDATE before its SET
        For i As Integer = 0 To toks.Count - 1
            Dim t As Tok = toks(i)
            Dim bSplit As Boolean = False
            If t.K = "p"c AndAlso t.T = ";" AndAlso nDepth = 0 Then
                If cur.Count > 0 Then segs.Add(cur) : cur = New List(Of Tok)
                Continue For
            End If
            If nDepth = 0 AndAlso t.K = "w"c Then
                Dim u As String = t.T.ToUpperInvariant()
                If cur.Count > 0 AndAlso StmtWords.Contains(u) Then
                    bSplit = True
                    If (u = "END" OrElse u = "ELSE") AndAlso nCase > 0 Then bSplit = False
                    If u = "SELECT" AndAlso (bOpen OrElse cur(cur.Count - 1).IsWord("UNION", "ALL", "EXCEPT", "INTERSECT")) Then bSplit = False
                    If u = "SET" AndAlso bOpen Then bSplit = False
                    If u = "IF" AndAlso cur(0).IsWord("CREATE", "DROP", "ALTER") Then bSplit = False
                End If
                If bSplit Then segs.Add(cur) : cur = New List(Of Tok) : nCase = 0
                If cur.Count = 0 Then bOpen = t.IsWord("INSERT", "UPDATE")
                If (u = "VALUES" OrElse u = "SELECT") AndAlso cur.Count > 0 AndAlso cur(0).IsWord("INSERT") Then bOpen = False
                If u = "SET" AndAlso cur.Count > 0 AndAlso cur(0).IsWord("UPDATE") Then bOpen = False
                If u = "CASE" Then nCase += 1
                If u = "END" AndAlso nCase > 0 Then nCase -= 1 : cur.Add(t) : Continue For
            End If
            If t.T = "(" AndAlso t.K = "p"c Then nDepth += 1
            If t.T = ")" AndAlso t.K = "p"c Then nDepth -= 1
            cur.Add(t)
            If cur.Count = 1 AndAlso nDepth = 0 AndAlso (t.IsWord("END", "ELSE") OrElse (t.IsWord("BEGIN") AndAlso Not (i + 1 < toks.Count AndAlso toks(i + 1).IsWord("TRAN", "TRANSACTION")))) Then
                segs.Add(cur) : cur = New List(Of Tok)
            End If
        Next
        If cur.Count > 0 Then segs.Add(cur)
        Return segs
    End Function

    '----- the interpreter

    Private Sub RunSegment(ByVal segs As List(Of List(Of Tok)), ByRef i As Integer, ByVal bExec As Boolean)
        Dim s As List(Of Tok) = segs(i)
        i += 1
        If s.Count = 1 AndAlso s(0).IsWord("BEGIN") Then
            While i < segs.Count AndAlso Not (segs(i).Count = 1 AndAlso segs(i)(0).IsWord("END"))
                RunSegment(segs, i, bExec)
            End While
            If i >= segs.Count Then Throw New SqlError(102, "Incorrect syntax: BEGIN without END.")
            i += 1
        ElseIf s(0).IsWord("IF") Then
            Dim bCond As Boolean = bExec AndAlso CInt(Eval(New Tok() {New Tok("r"c, "CASE WHEN")}.Concat(s.Skip(1)).Concat({New Tok("r"c, "THEN 1 ELSE 0 END")}).ToList())) = 1
            If i >= segs.Count Then Throw New SqlError(102, "Incorrect syntax: IF without a statement.")
            RunSegment(segs, i, bCond)
            If i < segs.Count AndAlso segs(i).Count = 1 AndAlso segs(i)(0).IsWord("ELSE") Then
                i += 1
                RunSegment(segs, i, bExec AndAlso Not bCond)
            End If
        ElseIf s(0).IsWord("ELSE", "END", "WHILE") Then
            ' WHILE is refused with error 156, although SQL Server runs loops.
            Throw New SqlError(156, "Incorrect syntax near the keyword '" & s(0).T & "'.")
        ElseIf bExec Then
            Execute(s)
        End If
    End Sub

    Private Sub Execute(ByVal s As List(Of Tok))
        ' PRINT is dropped further down without the informational message that SQL Server would
        ' send for it.
        If s(0).IsWord("DECLARE") Then
            For Each item In SplitList(s, 1)
                ' SQL Server accepts table variables and cursors in DECLARE, but here they end the
                ' batch with error 102.
                If item(0).K <> "v"c OrElse item.Count < 2 OrElse item(1).IsWord("TABLE", "CURSOR") Then Throw New SqlError(102, "Incorrect syntax in DECLARE.")
                Dim nEq As Integer = item.FindIndex(Function(t) t.T = "=")
                ' The declared type is never applied, so a variable holds whatever the expression
                ' gives. DECLARE @n INT = '5' keeps the text '5', and a later SET @n = 2.7 keeps
                ' 2.7, where SQL Server would store 5 and 2.
                Vars(item(0).T) = If(nEq > 0, Eval(item.Skip(nEq + 1).ToList()), DBNull.Value)
            Next
        ElseIf s(0).IsWord("SET") AndAlso s.Count > 2 AndAlso s(1).K = "v"c AndAlso s(2).T = "=" Then
            Value(s(1).T)
            ' @@ROWCOUNT stays as it was, whereas SQL Server sets it to 1 after a SET assignment.
            Vars(s(1).T) = Eval(s.Skip(3).ToList())
        ElseIf s(0).IsWord("SET") Then
            ' Only NOCOUNT is honoured, and other SET options such as DATEFORMAT or XACT_ABORT
            ' have no effect, unlike in SQL Server. A compound assignment such as SET @n += 1 also
            ' lands here, because "+" and "=" arrive as two tokens, and it leaves @n unchanged.
            If s.Count > 2 AndAlso s(1).IsWord("NOCOUNT") Then oSession.NoCount = s(2).IsWord("ON")
        ElseIf s(0).IsWord("SELECT") AndAlso s.Count > 2 AndAlso s(1).K = "v"c AndAlso s(2).T = "=" Then
            Assign(s)
        ElseIf s(0).IsWord("BEGIN", "COMMIT", "ROLLBACK", "PRINT") Then
            ' transactions are not kept; each statement commits on its own
        Else
            Query(s)
        End If
    End Sub

    ' SELECT @a = e1, @b = e2 FROM ...: the values of the last row
    Private Sub Assign(ByVal s As List(Of Tok))
        Dim nFrom As Integer = IndexAtDepth0(s, 1, "FROM")
        Dim q As New List(Of Tok) From {s(0)}
        Dim names As New List(Of String)
        For Each item In SplitList(s.GetRange(0, nFrom), 1)
            If item.Count < 3 OrElse item(0).K <> "v"c OrElse item(1).T <> "=" Then Throw New SqlError(141, "A SELECT statement that assigns a value to a variable must not be combined with data-retrieval operations.")
            Value(item(0).T)
            names.Add(item(0).T)
            If q.Count > 1 Then q.Add(New Tok("p"c, ","))
            q.AddRange(item.Skip(2))
        Next
        q.AddRange(s.Skip(nFrom))
        Using r = Server.Sqlite(Rewrite(Substitute(q))).ExecuteReader()
            nRowCount = 0
            While r.Read()
                nRowCount += 1
                For c As Integer = 0 To names.Count - 1
                    Vars(names(c)) = RawValue(r, c)
                Next
            End While
        End Using
    End Sub

    Private Function Eval(ByVal expr As List(Of Tok)) As Object
        Using r = Server.Sqlite("SELECT " & Rewrite(Substitute(expr))).ExecuteReader()
            r.Read()
            Return RawValue(r, 0)
        End Using
    End Function

    Private Sub Query(ByVal s As List(Of Tok))
        Dim res As Result = Nothing
        Dim nCount As Long
        Using r = Server.Sqlite(Rewrite(Substitute(s))).ExecuteReader()
            If r.FieldCount > 0 Then res = Materialize(r, s) Else nCount = r.RecordsAffected
        End Using
        Dim nStatus As Integer = If(oSession.NoCount, 1, &H11)
        If res IsNot Nothing Then
            oOut.ResultSet(res)
            nRowCount = res.Rows.Count
            oOut.Done(nDone, nStatus, &HC1, nRowCount)
        ElseIf s(0).IsWord("INSERT", "UPDATE", "DELETE") Then
            nRowCount = nCount
            If s(0).IsWord("INSERT") AndAlso nCount > 0 Then
                Dim sTable As String = s(If(s(1).IsWord("INTO"), 2, 1)).T
                If sTable.ToUpperInvariant() = "DBO" Then sTable = s(If(s(1).IsWord("INTO"), 4, 3)).T
                If Server.IdentityTables.Contains(sTable) Then
                    ScopeIdentity = Server.Sqlite("select last_insert_rowid()").ExecuteScalar()
                    oSession.Identity = ScopeIdentity
                End If
            End If
            oOut.Done(nDone, nStatus, If(s(0).IsWord("INSERT"), &HC3, If(s(0).IsWord("DELETE"), &HC4, &HC5)), nCount)
        End If
    End Sub

    Private Function Value(ByVal sVar As String) As Object
        Select Case sVar
            Case "@@identity" : Return oSession.Identity
            Case "@@rowcount" : Return nRowCount
            ' Both of these are always 0, even after BEGIN TRAN, where SQL Server's @@TRANCOUNT
            ' gives 1.
            Case "@@error", "@@trancount" : Return 0L
        End Select
        If Not Vars.ContainsKey(sVar) Then Throw New SqlError(137, "Must declare the scalar variable """ & sVar & """.")
        Return Vars(sVar)
    End Function

    ' variables, @@IDENTITY and SCOPE_IDENTITY() become literals
    Private Function Substitute(ByVal s As List(Of Tok)) As List(Of Tok)
        Dim o As New List(Of Tok)
        For i As Integer = 0 To s.Count - 1
            If s(i).K = "v"c Then
                o.Add(Literal(Value(s(i).T)))
            ElseIf s(i).IsWord("SCOPE_IDENTITY") AndAlso i + 2 < s.Count AndAlso s(i + 2).T = ")" Then
                o.Add(Literal(ScopeIdentity)) : i += 2
            Else
                o.Add(s(i))
            End If
        Next
        Return o
    End Function

    Private Shared Function Literal(ByVal v As Object) As Tok
        If v Is Nothing OrElse v Is DBNull.Value Then Return New Tok("w"c, "NULL")
        If TypeOf v Is String OrElse TypeOf v Is Guid Then Return New Tok("s"c, v.ToString())
        If TypeOf v Is DateTime Then Return New Tok("s"c, DateText(CDate(v)))
        If TypeOf v Is Boolean Then Return New Tok("n"c, If(CBool(v), "1", "0"))
        If TypeOf v Is Byte() Then Return New Tok("r"c, "X'" & BitConverter.ToString(DirectCast(v, Byte())).Replace("-", "") & "'")
        If TypeOf v Is Double Then Return New Tok("n"c, CDbl(v).ToString("R", Inv))
        Return New Tok("n"c, Convert.ToString(v, Inv))
    End Function

    Friend Shared Function DateText(ByVal d As DateTime) As String
        Return d.ToString(If(d.Millisecond = 0, "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm:ss.fff"), Inv)
    End Function

    '----- T-SQL to SQLite

    Private Shared ReadOnly UsDate As New Regex("^\d{1,2}/\d{1,2}/\d{4}( \d{1,2}:\d\d(:\d\d)?( ?[AaPp][Mm])?)?$")

    Friend Shared Function Rewrite(ByVal t As List(Of Tok)) As String
        Dim sb As New StringBuilder
        Dim sLimit As String = Nothing
        Dim i As Integer = 0
        While i < t.Count
            Dim k As Tok = t(i)
            Dim nx As Tok = If(i + 1 < t.Count, t(i + 1), New Tok("p"c, ""))
            Dim j As Integer = If(nx.K = "p"c AndAlso nx.T = "(", CloseParen(t, i + 1), -1)
            Dim u As String = If(k.K = "w"c OrElse k.K = "q"c, k.T.ToUpperInvariant(), "")
            Dim sOut As String = Nothing
            If k.T = "(" AndAlso k.K = "p"c Then
                j = CloseParen(t, i)
                sOut = "(" & Rewrite(t.GetRange(i + 1, j - i - 1)) & ")"
                i = j
            ElseIf u = "DBO" AndAlso nx.T = "." Then
                i += 2 : Continue While
            ElseIf u = "ISNULL" AndAlso j > 0 Then
                sOut = "ifnull"
            ElseIf u = "LEN" AndAlso j > 0 Then
                sOut = "length"
            ElseIf (u = "GETDATE" OrElse u = "GETUTCDATE") AndAlso j > 0 Then
                ' SQLite's datetime() gives whole seconds only, so these values lack the fraction
                ' of a second that SQL Server's GETDATE carries.
                sOut = If(u = "GETDATE", "datetime('now','localtime')", "datetime('now')") : i = j
            ElseIf u = "OFFSETDATE" AndAlso j > 0 Then
                ' dbo.offsetdate(n): the time now plus n hours
                sOut = "datetime('now','localtime',(" & Rewrite(t.GetRange(i + 2, j - i - 2)) & ")||' hours')" : i = j
            ElseIf u = "CONVERT" AndAlso j > 0 Then
                Dim args = SplitList(t.GetRange(i + 2, j - i - 2), 0)
                ' A third style argument, as in CONVERT(varchar, d, 103), is dropped. The value is
                ' cast without the formatting that SQL Server applies for that style.
                sOut = "CAST(" & Rewrite(args(1)) & " AS " & Rewrite(args(0)) & ")" : i = j
            ElseIf u = "TOP" AndAlso i > 0 AndAlso t(i - 1).IsWord("SELECT", "DISTINCT") Then
                If j > 0 Then sLimit = Rewrite(t.GetRange(i + 2, j - i - 2)) : i = j Else sLimit = nx.T : i += 1
                i += 1 : Continue While
            ElseIf u = "WITH" AndAlso j > 0 AndAlso t(i + 2).IsWord("NOLOCK", "ROWLOCK", "UPDLOCK", "READPAST", "HOLDLOCK") Then
                i = j + 1 : Continue While
            ElseIf k.K = "p"c AndAlso k.T = "+" AndAlso (Operand(t, i - 1) Or Operand(t, i + 1)) = 1 Then
                sOut = "||"
            ElseIf k.K = "s"c Then
                Dim v As String = k.T
                If Regex.IsMatch(v, "^\d{4}-\d\d-\d\d$") Then v &= " 00:00:00"
                If Regex.IsMatch(v, "^\d{4}-\d\d-\d\dT\d\d:\d\d") Then v = v.Replace("T"c, " "c)
                If UsDate.IsMatch(v) Then v = DateText(DateTime.Parse(v, CultureInfo.GetCultureInfo("en-US")))
                sOut = "'" & v.Replace("'", "''") & "'"
            ElseIf k.K = "q"c Then
                sOut = """" & k.T.Replace("""", """""") & """"
            End If
            sb.Append(If(sOut, k.T)).Append(" "c)
            i += 1
        End While
        If sLimit IsNot Nothing Then sb.Append("LIMIT ").Append(sLimit)
        Return sb.ToString()
    End Function

    ' for '+' as concatenation: 1 a string literal or text column, 2 a number or numeric column, 0 unknown
    Private Shared Function Operand(ByVal t As List(Of Tok), ByVal i As Integer) As Integer
        If i < 0 OrElse i >= t.Count Then Return 0
        If t(i).K = "s"c Then Return 1
        If t(i).K = "n"c Then Return 2
        Dim sType As String = Nothing
        If t(i).K <> "w"c OrElse (i + 1 < t.Count AndAlso t(i + 1).T = "(") OrElse Not Server.ColTypes.TryGetValue(t(i).T, sType) Then Return 0
        Return If(Regex.IsMatch(sType, "CHAR|TEXT", RegexOptions.IgnoreCase), 1, 2)
    End Function

    Private Shared Function CloseParen(ByVal t As List(Of Tok), ByVal i As Integer) As Integer
        Dim n As Integer = 0
        For j As Integer = i To t.Count - 1
            If t(j).K = "p"c AndAlso t(j).T = "(" Then n += 1
            If t(j).K = "p"c AndAlso t(j).T = ")" Then n -= 1 : If n = 0 Then Return j
        Next
        Throw New SqlError(102, "Incorrect syntax: missing ')'.")
    End Function

    Private Shared Function IndexAtDepth0(ByVal t As List(Of Tok), ByVal nStart As Integer, ByVal ParamArray words() As String) As Integer
        Dim n As Integer = 0
        For j As Integer = nStart To t.Count - 1
            If t(j).T = "(" AndAlso t(j).K = "p"c Then n += 1
            If t(j).T = ")" AndAlso t(j).K = "p"c Then n -= 1
            If n = 0 AndAlso t(j).IsWord(words) Then Return j
        Next
        Return t.Count
    End Function

    ' the comma-separated items of t from nStart on (depth 0)
    Private Shared Function SplitList(ByVal t As List(Of Tok), ByVal nStart As Integer) As List(Of List(Of Tok))
        Dim items As New List(Of List(Of Tok)) From {New List(Of Tok)}
        Dim n As Integer = 0
        For j As Integer = nStart To t.Count - 1
            If t(j).K = "p"c AndAlso t(j).T = "(" Then n += 1
            If t(j).K = "p"c AndAlso t(j).T = ")" Then n -= 1
            If n = 0 AndAlso t(j).K = "p"c AndAlso t(j).T = "," Then items.Add(New List(Of Tok)) Else items(items.Count - 1).Add(t(j))
        Next
        Return items
    End Function

    '----- result sets

    Private Shared Function RawValue(ByVal r As SqliteDataReader, ByVal c As Integer) As Object
        Try
            Return r.GetValue(c)
        Catch ex As Exception
            Try
                Return r.GetInt64(c)
            Catch ex2 As Exception
                Return r.GetString(c)
            End Try
        End Try
    End Function

    ' Reads all rows, then gives each column a SQL Server type: the declared type of a table
    ' column, else one guessed from the select item and the values.
    Private Shared Function Materialize(ByVal r As SqliteDataReader, ByVal s As List(Of Tok)) As Result
        Dim res As New Result
        Dim n As Integer = r.FieldCount
        While r.Read()
            Dim row(n - 1) As Object
            For c As Integer = 0 To n - 1
                row(c) = RawValue(r, c)
            Next
            res.Rows.Add(row)
        End While
        Dim arms As List(Of List(Of List(Of Tok))) = SelectItems(s)
        ReDim res.Cols(n - 1)
        For c As Integer = 0 To n - 1
            Dim sDecl As String = r.GetDataTypeName(c)
            Dim k As ColKind = If(sDecl <> "", KindOf(sDecl), Guess(res.Rows, c, Infer(arms, c)))
            Dim vals As New List(Of Object)
            For Each row In res.Rows
                row(c) = ToKind(row(c), k)
                vals.Add(row(c))
            Next
            If k.Type = &H26 AndAlso k.Len = 4 AndAlso vals.Any(Function(v) TypeOf v Is Long AndAlso Math.Abs(CLng(v)) > Integer.MaxValue) Then k.Len = 8
            If k.Type = &HE7 AndAlso vals.Any(Function(v) TypeOf v Is String AndAlso CStr(v).Length > 4000) Then k.Len = &HFFFF
            k.Name = r.GetName(c)
            ' A name that is not a plain identifier, such as the alias [First Name], goes out
            ' empty, while SQL Server sends it as written.
            If Not Regex.IsMatch(k.Name, "^[A-Za-z_#@][\w#@$]*$") Then k.Name = ""
            res.Cols(c) = k
        Next
        Return res
    End Function

    Private Shared Function KindOf(ByVal sType As String) As ColKind
        Dim u As String = sType.ToUpperInvariant()
        If u.Contains("INT") Then Return New ColKind(&H26, If(u.StartsWith("SMALL"), 2, If(u.StartsWith("TINY"), 1, If(u.StartsWith("BIG"), 8, 4))))
        If u.StartsWith("BIT") Then Return New ColKind(&H68, 1)
        If u.Contains("MONEY") Then Return New ColKind(&H6E, 8)
        Dim nScale As Integer = Server.DecimalScale(u)
        If nScale >= 0 Then
            Dim m As Match = Regex.Match(u, "\((\d+)")
            Return New ColKind(&H6A, 17, If(m.Success, CInt(m.Groups(1).Value), 18), nScale)
        End If
        If u.Contains("FLOA") OrElse u.Contains("REAL") OrElse u.Contains("DOUB") Then Return New ColKind(&H6D, 8)
        If u.Contains("DATE") OrElse u.Contains("TIME") Then Return New ColKind(&H6F, 8)
        If u.Contains("IMAGE") OrElse u.Contains("BLOB") OrElse u.Contains("BINARY") Then Return New ColKind(&HA5, &HFFFF)
        Return New ColKind(&HE7, 8000)
    End Function

    ' the type from the values of an expression column; sHint is a type from the select item
    Private Shared Function Guess(ByVal rows As List(Of Object()), ByVal c As Integer, ByVal sHint As String) As ColKind
        Dim vals = rows.Select(Function(row) row(c)).Where(Function(v) Not IsDBNull(v)).ToList()
        Dim hint As ColKind = KindOf(If(sHint = "", "NVARCHAR", sHint))
        Dim bNumHint As Boolean = hint.Type = &H26 OrElse hint.Type = &H6E OrElse hint.Type = &H6A OrElse hint.Type = &H6D OrElse hint.Type = &H68
        If vals.Count = 0 Then Return hint
        If vals.Any(Function(v) TypeOf v Is Byte()) Then Return New ColKind(&HA5, &HFFFF)
        If vals.Any(Function(v) TypeOf v Is String) Then
            If vals.All(Function(v) TypeOf v Is String AndAlso Regex.IsMatch(CStr(v), "^\d{4}-\d\d-\d\d( \d\d:\d\d(:\d\d(\.\d+)?)?)?$")) Then Return New ColKind(&H6F, 8)
            Return New ColKind(&HE7, 8000)
        End If
        If vals.Any(Function(v) TypeOf v Is DateTime) Then Return New ColKind(&H6F, 8)
        If bNumHint AndAlso (hint.Type <> &H26 OrElse vals.All(Function(v) TypeOf v Is Long OrElse TypeOf v Is Integer)) Then Return hint
        ' Fractional results of expressions that involve no typed column come back typed as money,
        ' which carries four decimal places. For example, 1.0/3 is sent as money, whereas SQL
        ' Server types it from the expression as numeric and gives 0.333333.
        If vals.Any(Function(v) TypeOf v Is Double OrElse TypeOf v Is Decimal) Then Return New ColKind(&H6E, 8)
        Return New ColKind(&H26, 4)
    End Function

    ' per UNION arm, the items of the select list (Nothing where an item is *)
    Private Shared Function SelectItems(ByVal s As List(Of Tok)) As List(Of List(Of List(Of Tok)))
        Dim arms As New List(Of List(Of List(Of Tok)))
        Dim nPos As Integer = 0
        While nPos < s.Count
            Dim nEnd As Integer = IndexAtDepth0(s, nPos + 1, "UNION", "EXCEPT", "INTERSECT")
            Dim nSel As Integer = IndexAtDepth0(s, nPos, "SELECT") + 1
            If nSel < nEnd Then
                While nSel < nEnd AndAlso s(nSel).IsWord("DISTINCT", "ALL") : nSel += 1 : End While
                If nSel < nEnd AndAlso s(nSel).IsWord("TOP") Then nSel += If(s(nSel + 1).T = "(", CloseParen(s, nSel + 1) - nSel + 1, 2)
                Dim nFrom As Integer = Math.Min(nEnd, IndexAtDepth0(s, nSel, "FROM", "WHERE", "GROUP", "ORDER", "HAVING", "INTO"))
                Dim items = SplitList(s.GetRange(0, nFrom), nSel)
                arms.Add(If(items.Any(Function(it) it.Count = 0 OrElse it(it.Count - 1).T = "*"), Nothing, items))
            End If
            nPos = nEnd
        End While
        Return arms
    End Function

    Private Shared Function Infer(ByVal arms As List(Of List(Of List(Of Tok))), ByVal c As Integer) As String
        For Each items In arms
            If items Is Nothing OrElse c >= items.Count Then Continue For
            Dim it As List(Of Tok) = items(c)
            If it(0).IsWord("CAST") AndAlso it.Count > 3 Then
                Dim nAs As Integer = it.FindLastIndex(Function(t) t.IsWord("AS"))
                If nAs > 0 Then Return it(nAs + 1).T
            End If
            If it(0).IsWord("COUNT") Then Return "INT"
            If it(0).IsWord("SCOPE_IDENTITY") OrElse it(0).T = "@@identity" Then Return "NUMERIC(38,0)"
            Dim sType As String = Nothing
            For Each t In it.Where(Function(x) x.K = "w"c)
                Dim sCol As String = Nothing
                If Server.ColTypes.TryGetValue(t.T, sCol) AndAlso (sType Is Nothing OrElse Server.DecimalScale(sCol) >= 0) Then sType = sCol
            Next
            If sType IsNot Nothing Then Return sType
        Next
        Return ""
    End Function

    Private Shared Function ToKind(ByVal v As Object, ByVal k As ColKind) As Object
        If IsDBNull(v) Then Return v
        Dim bBlank As Boolean = TypeOf v Is String AndAlso CStr(v).Trim() = ""
        Select Case k.Type
            Case &H26 : Return If(bBlank, 0L, System.Convert.ToInt64(v, Inv))
            Case &H68 : Return If(TypeOf v Is String, CStr(v) = "1" OrElse CStr(v).ToLowerInvariant() = "true", System.Convert.ToBoolean(v, Inv))
            Case &H6D : Return If(bBlank, 0.0, System.Convert.ToDouble(v, Inv))
            Case &H6E, &H6A : Return If(bBlank, 0D, If(TypeOf v Is Double, CDec(CDbl(v)), System.Convert.ToDecimal(v, Inv)))
            Case &H6F : Return If(bBlank, New DateTime(1900, 1, 1), If(TypeOf v Is DateTime, v, DateTime.Parse(CStr(v), Inv)))
            Case &HA5 : Return If(TypeOf v Is Byte(), v, Encoding.UTF8.GetBytes(System.Convert.ToString(v, Inv)))
            Case Else
                If TypeOf v Is DateTime Then Return DateText(CDate(v))
                If TypeOf v Is Byte() Then Return Encoding.UTF8.GetString(DirectCast(v, Byte()))
                Return System.Convert.ToString(v, Inv)
        End Select
    End Function

End Class
