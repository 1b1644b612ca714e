' Part of the SQL Server stand-in: one client connection speaking TDS 7.4 (PRELOGIN without
' encryption, LOGIN7, SQL batches, sp_executesql RPCs, attention).
Imports System.Net.Sockets

Friend Class Session

    Friend Identity As Object = DBNull.Value ' @@IDENTITY of this connection
    Friend NoCount As Boolean
    Private oClient As TcpClient
    Private oStream As NetworkStream
    Private Const PacketSize As Integer = 8000

    Sub New(ByVal c As TcpClient)
        oClient = c
        oStream = c.GetStream()
    End Sub

    Sub Run()
        Try
            Do
                Dim nType, nStatus As Integer
                Dim msg As Byte() = ReadMessage(nType, nStatus)
                If msg Is Nothing Then Exit Do
                ' On the reset-connection status bit this stub clears only @@IDENTITY and NOCOUNT,
                ' whereas SQL Server resets the whole session state, including temporary tables
                ' and other SET options.
                If (nStatus And 8) <> 0 Then Identity = DBNull.Value : NoCount = False
                Dim w As New Tokens
                Select Case nType
                    Case &H12 : Prelogin(w)
                    Case &H10 : Login(msg, w)
                    Case &H1
                        Dim nHeaders As Integer = BitConverter.ToInt32(msg, 0)
                        Dim bOk As Boolean = Batch.Run(Encoding.Unicode.GetString(msg, nHeaders, msg.Length - nHeaders), Nothing, Me, w, &HFD)
                        w.Done(&HFD, If(bOk, 0, 2), 0, 0)
                    Case &H3 : Rpc(msg, w)
                    Case &H6 : w.Done(&HFD, &H20, 0, 0) ' attention
                    Case &HE : w.Done(&HFD, 0, 0, 0) ' transaction manager: transactions are not kept
                    Case Else : Exit Do
                End Select
                Send(w.ToArray())
            Loop
        Catch ex As Exception
            If Not TypeOf ex Is IOException Then Console.Error.WriteLine("SqlServerStandIn: " & ex.ToString())
        Finally
            oClient.Close()
        End Try
    End Sub

    Private Function ReadMessage(ByRef nType As Integer, ByRef nStatus As Integer) As Byte()
        Dim ms As New MemoryStream
        Dim hdr(7) As Byte
        nStatus = 0
        Do
            If Not ReadFully(hdr) Then Return Nothing
            nType = hdr(0)
            nStatus = nStatus Or hdr(1)
            Dim body((hdr(2) * 256 + hdr(3)) - 9) As Byte
            If Not ReadFully(body) Then Return Nothing
            ms.Write(body, 0, body.Length)
        Loop Until (hdr(1) And 1) <> 0
        Return ms.ToArray()
    End Function

    Private Function ReadFully(ByVal buf As Byte()) As Boolean
        Dim n As Integer = 0
        While n < buf.Length
            Dim k As Integer = oStream.Read(buf, n, buf.Length - n)
            If k <= 0 Then Return False
            n += k
        End While
        Return True
    End Function

    Private Sub Send(ByVal data As Byte())
        Dim nPos As Integer = 0, nId As Byte = 1
        Do
            Dim n As Integer = Math.Min(PacketSize - 8, data.Length - nPos)
            Dim bLast As Boolean = nPos + n >= data.Length
            Dim pkt(n + 7) As Byte
            ' Header bytes 4 and 5 stay zero here, whereas SQL Server puts the session's SPID in
            ' them.
            pkt(0) = 4 : pkt(1) = CByte(If(bLast, 1, 0)) : pkt(2) = CByte((n + 8) >> 8) : pkt(3) = CByte((n + 8) And 255) : pkt(6) = nId
            Buffer.BlockCopy(data, nPos, pkt, 8, n)
            oStream.Write(pkt, 0, pkt.Length)
            nPos += n : nId = CByte((nId + 1) And 255)
            If bLast Then Exit Do
        Loop
    End Sub

    ' VERSION 15.0.2000, ENCRYPTION not supported, INSTOPT, THREADID, MARS off
    Private Sub Prelogin(ByVal w As Tokens)
        w.Write(New Byte() {0, 0, 26, 0, 6, 1, 0, 32, 0, 1, 2, 0, 33, 0, 1, 3, 0, 34, 0, 0, 4, 0, 34, 0, 1, &HFF,
                            15, 0, 7, &HD0, 0, 0, 2, 0, 0})
    End Sub

    Private Sub Login(ByVal msg As Byte(), ByVal w As Tokens)
        ' Only the database name is read from LOGIN7, and user name and password are ignored, so
        ' any login succeeds here, unlike on SQL Server.
        Dim sDb As String = Encoding.Unicode.GetString(msg, BitConverter.ToUInt16(msg, 68), BitConverter.ToUInt16(msg, 70) * 2)
        w.EnvChange(1, If(sDb = "", "master", sDb), "master")
        w.Write(CByte(&HE3)) : w.Write(CUShort(8)) : w.Write(CByte(7)) : w.Write(CByte(5)) : w.Write(Tokens.Collation) : w.Write(CByte(0))
        w.EnvChange(2, "us_english", "")
        Dim ack As New Tokens
        ack.Write(CByte(1)) : ack.Write(New Byte() {&H74, 0, 0, 4}) : ack.BVarChar("Microsoft SQL Server") : ack.Write(New Byte() {15, 0, 7, &HD0})
        w.Write(CByte(&HAD)) : w.Write(CUShort(ack.ToArray().Length)) : w.Write(ack.ToArray())
        ' The packet size is always 8000, whatever size the client asks for in LOGIN7, while SQL
        ' Server takes the client's requested size into account.
        w.EnvChange(4, PacketSize.ToString(), "4096")
        w.Done(&HFD, 0, 0, 0)
    End Sub

    ' sp_executesql: @stmt, @params, then the named parameters
    Private Sub Rpc(ByVal msg As Byte(), ByVal w As Tokens)
        Dim r As New BinaryReader(New MemoryStream(msg))
        r.BaseStream.Position = BitConverter.ToInt32(msg, 0)
        Dim nLen As Integer = r.ReadUInt16()
        Dim sProc As String = If(nLen = &HFFFF, CStr(r.ReadUInt16()), Encoding.Unicode.GetString(r.ReadBytes(nLen * 2)))
        r.ReadUInt16()
        Dim sSql As String = Nothing
        Dim vars As New Dictionary(Of String, Object)
        Dim bOk As Boolean
        Try
            While r.BaseStream.Position < msg.Length
                Dim sName As String = Nothing
                Dim v As Object = ReadParam(r, sName)
                If sSql Is Nothing Then
                    sSql = CStr(v)
                ElseIf sName <> "" Then
                    vars(sName.ToLowerInvariant()) = v
                End If
            End While
        Catch ex As InvalidDataException
            sProc = Nothing
            w.Err(8016, ex.Message)
        End Try
        ' Only sp_executesql, by name or by procedure id 10, is run, and any other procedure gets
        ' error 2812, unlike SQL Server, which runs any stored procedure that exists.
        If sProc IsNot Nothing AndAlso (sProc = "10" OrElse sProc.ToLowerInvariant().EndsWith("sp_executesql")) Then
            bOk = Batch.Run(sSql, vars, Me, w, &HFF)
        ElseIf sProc IsNot Nothing Then
            w.Err(2812, "Could not find stored procedure '" & sProc & "'.")
        End If
        ' The RETURNSTATUS token always carries 0, whatever the batch did.
        w.Write(CByte(&H79)) : w.Write(0)
        w.Done(&HFE, If(bOk, 0, 2), 0, 0)
    End Sub

    Private Shared Function ReadParam(ByVal r As BinaryReader, ByRef sName As String) As Object
        sName = Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2))
        r.ReadByte()
        Dim t As Byte = r.ReadByte()
        Dim b As Byte()
        Select Case t
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24 ' INTN BITN FLTN MONEYN DATETIMN GUID
                r.ReadByte()
                b = r.ReadBytes(r.ReadByte())
                If b.Length = 0 Then Return DBNull.Value
                Select Case t
                    Case &H26 : Return If(b.Length = 1, CLng(b(0)), If(b.Length = 2, CLng(BitConverter.ToInt16(b, 0)), If(b.Length = 4, CLng(BitConverter.ToInt32(b, 0)), BitConverter.ToInt64(b, 0))))
                    Case &H68 : Return b(0) <> 0
                    Case &H6D : Return If(b.Length = 4, CDbl(BitConverter.ToSingle(b, 0)), BitConverter.ToDouble(b, 0))
                    Case &H6E : Return If(b.Length = 4, BitConverter.ToInt32(b, 0), (CLng(BitConverter.ToInt32(b, 0)) << 32) Or BitConverter.ToUInt32(b, 4)) / 10000D
                    Case &H6F
                        If b.Length = 4 Then Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToUInt16(b, 0)).AddMinutes(BitConverter.ToUInt16(b, 2))
                        Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(b, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(b, 4) * 10 / 3.0))
                    Case Else : Return New Guid(b)
                End Select
            Case &H6A, &H6C ' DECIMALN NUMERICN
                r.ReadBytes(2)
                Dim nScale As Byte = r.ReadByte()
                b = r.ReadBytes(r.ReadByte())
                If b.Length = 0 Then Return DBNull.Value
                Dim m(15) As Byte
                Buffer.BlockCopy(b, 1, m, 0, b.Length - 1)
                Return New Decimal(BitConverter.ToInt32(m, 0), BitConverter.ToInt32(m, 4), BitConverter.ToInt32(m, 8), b(0) = 0, nScale)
            Case &HE7, &HA7, &HEF, &HAF, &HA5, &HAD ' (N)VARCHAR (N)CHAR VARBINARY BINARY
                Dim nMax As Integer = r.ReadUInt16()
                If t <> &HA5 AndAlso t <> &HAD Then r.ReadBytes(5)
                If nMax = &HFFFF Then
                    If r.ReadUInt64() = ULong.MaxValue Then Return DBNull.Value
                    Dim ms As New MemoryStream
                    Do
                        Dim n As Integer = r.ReadInt32()
                        If n = 0 Then Exit Do
                        ms.Write(r.ReadBytes(n), 0, n)
                    Loop
                    b = ms.ToArray()
                Else
                    Dim n As Integer = r.ReadUInt16()
                    If n = &HFFFF Then Return DBNull.Value
                    b = r.ReadBytes(n)
                End If
            Case &H22, &H23, &H63 ' IMAGE TEXT NTEXT
                r.ReadInt32()
                If t <> &H22 Then r.ReadBytes(5)
                Dim n As Integer = r.ReadInt32()
                If n = -1 Then Return DBNull.Value
                b = r.ReadBytes(n)
            Case Else
                ' Parameters of other types, such as DATE, TIME or DATETIME2, end the call with
                ' error 8016 here, though SQL Server accepts them.
                Throw New InvalidDataException("parameter type 0x" & Hex(t) & " is not supported")
        End Select
        If t = &HE7 OrElse t = &HEF OrElse t = &H63 Then Return Encoding.Unicode.GetString(b)
        If t = &HA7 OrElse t = &HAF OrElse t = &H23 Then Return Encoding.GetEncoding(28591).GetString(b)
        Return b
    End Function

End Class

' A TDS token stream being built.
Friend Class Tokens
    Inherits BinaryWriter

    Friend Shared ReadOnly Collation As Byte() = {9, 4, &HD0, 0, &H34} ' SQL_Latin1_General_CP1_CI_AS

    Sub New()
        MyBase.New(New MemoryStream(), Encoding.Unicode)
    End Sub

    Function ToArray() As Byte()
        Flush()
        Return DirectCast(BaseStream, MemoryStream).ToArray()
    End Function

    Sub BVarChar(ByVal s As String)
        Write(CByte(s.Length)) : Write(Encoding.Unicode.GetBytes(s))
    End Sub

    Sub EnvChange(ByVal nType As Byte, ByVal sNew As String, ByVal sOld As String)
        Write(CByte(&HE3)) : Write(CUShort(3 + 2 * (sNew.Length + sOld.Length))) : Write(nType)
        BVarChar(sNew) : BVarChar(sOld)
    End Sub

    ' DONE/DONEPROC/DONEINPROC; status 1 more, 2 error, &H10 count, &H20 attention
    Sub Done(ByVal nToken As Byte, ByVal nStatus As Integer, ByVal nCmd As Integer, ByVal nCount As Long)
        Write(nToken) : Write(CUShort(nStatus)) : Write(CUShort(nCmd)) : Write(nCount)
    End Sub

    Sub Err(ByVal nNumber As Integer, ByVal sMsg As String)
        If sMsg.Length > 2000 Then sMsg = sMsg.Substring(0, 2000)
        Dim t As New Tokens
        t.Write(nNumber) : t.Write(CByte(1)) : t.Write(CByte(16))
        t.Write(CUShort(sMsg.Length)) : t.Write(Encoding.Unicode.GetBytes(sMsg))
        ' Every error gets state 1, class 16, a fixed server name and line number 1, unlike SQL
        ' Server, which reports these for each error.
        t.BVarChar("SqlStandIn") : t.BVarChar("") : t.Write(1)
        Write(CByte(&HAA)) : Write(CUShort(t.ToArray().Length)) : Write(t.ToArray())
    End Sub

    Sub ResultSet(ByVal res As Result)
        Write(CByte(&H81)) : Write(CUShort(res.Cols.Length))
        For Each c In res.Cols
            Write(0) : Write(CUShort(1)) : Write(c.Type)
            Select Case c.Type
                Case &H6A : Write(CByte(17)) : Write(c.Prec) : Write(c.Scale)
                Case &HE7 : Write(CUShort(c.Len)) : Write(Collation)
                Case &HA5 : Write(CUShort(&HFFFF))
                Case Else : Write(CByte(c.Len))
            End Select
            BVarChar(c.Name)
        Next
        For Each row In res.Rows
            Write(CByte(&HD1))
            For i As Integer = 0 To row.Length - 1
                Value(res.Cols(i), row(i))
            Next
        Next
    End Sub

    Private Sub Value(ByVal c As ColKind, ByVal v As Object)
        Dim bPlp As Boolean = c.Type = &HA5 OrElse (c.Type = &HE7 AndAlso c.Len = &HFFFF)
        If v Is DBNull.Value Then
            If bPlp Then
                Write(ULong.MaxValue)
            ElseIf c.Type = &HE7 Then
                Write(CUShort(&HFFFF))
            Else
                Write(CByte(0))
            End If
            Return
        End If
        Select Case c.Type
            Case &H26
                Write(CByte(c.Len))
                Select Case c.Len
                    Case 1 : Write(CByte(v))
                    Case 2 : Write(CShort(v))
                    Case 4 : Write(CInt(v))
                    Case Else : Write(CLng(v))
                End Select
            Case &H68 : Write(CByte(1)) : Write(CBool(v))
            Case &H6D : Write(CByte(8)) : Write(CDbl(v))
            Case &H6E
                Dim n As Long = Decimal.ToInt64(Math.Round(CDec(v), 4) * 10000D)
                Write(CByte(8)) : Write(CInt(n >> 32)) : Write(CUInt(n And &HFFFFFFFFL))
            Case &H6A
                Dim d As Decimal = Math.Round(CDec(v), c.Scale)
                Dim bits As Integer() = Decimal.GetBits(Decimal.Truncate(Math.Abs(d) * CDec(Math.Pow(10, c.Scale))))
                Write(CByte(17)) : Write(CByte(If(d < 0, 0, 1))) : Write(bits(0)) : Write(bits(1)) : Write(bits(2)) : Write(0)
            Case &H6F
                Dim dt As DateTime = CDate(v)
                Dim nTicks As Long = CLng(Math.Round(dt.TimeOfDay.TotalMilliseconds * 0.3))
                Dim nDays As Integer = CInt((dt.Date - New DateTime(1900, 1, 1)).TotalDays)
                If nTicks >= 25920000 Then nDays += 1 : nTicks = 0
                Write(CByte(8)) : Write(nDays) : Write(CUInt(nTicks))
            Case Else
                Dim b As Byte() = If(TypeOf v Is Byte(), DirectCast(v, Byte()), Encoding.Unicode.GetBytes(CStr(v)))
                If bPlp Then
                    Write(CULng(b.Length))
                    If b.Length > 0 Then Write(b.Length) : Write(b)
                    Write(0)
                Else
                    Write(CUShort(b.Length)) : Write(b)
                End If
        End Select
    End Sub

End Class
