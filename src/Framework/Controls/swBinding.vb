Imports System.Globalization

Namespace Global.melralin.solutions.swWindowControls

    ''' <summary>
    ''' A control the base form binds to a column of its row: it shows a column value, reports its
    ''' display state (unchanged state = value not touched) and reads the value back.
    ''' </summary>
    Friend Interface IswBound
        Function ZBoundColumn(ByVal sFormTable As String) As String
        Sub ZShow(ByVal v As Object)
        Function ZState() As String
        Function ZRead(ByVal t As Type) As Object
    End Interface

    Friend Module swBinding

        Friend Function BoundColumn(ByVal sColumn As String, ByVal sTable As String, ByVal sFormTable As String) As String
            If sTable <> "" AndAlso String.Compare(sTable, sFormTable, True) <> 0 Then Return ""
            Return If(sColumn, "")
        End Function

        ''' <summary>Converts a control value to the column type; "" and Nothing become DBNull.</summary>
        Friend Function ToColumn(ByVal o As Object, ByVal t As Type) As Object
            If TypeOf o Is String AndAlso t IsNot GetType(String) Then o = CStr(o).Trim
            If o Is Nothing OrElse IsDBNull(o) OrElse (TypeOf o Is String AndAlso CStr(o) = "") Then Return DBNull.Value
            If t Is Nothing OrElse t Is GetType(Object) OrElse t.IsInstanceOfType(o) Then Return o
            If t Is GetType(Boolean) AndAlso TypeOf o Is String Then Return {"Y", "Yes", "1", "True"}.Contains(CStr(o), StringComparer.OrdinalIgnoreCase)
            Dim dt As DateTime
            If t Is GetType(DateTime) AndAlso DateTime.TryParseExact(CStr(o), "MM/dd/yyyy", CultureInfo.InvariantCulture, DateTimeStyles.None, dt) Then Return dt
            Return Convert.ChangeType(o, t, CultureInfo.CurrentCulture)
        End Function

        Friend Function SameValue(ByVal a As Object, ByVal b As Object) As Boolean
            If a Is Nothing Then a = DBNull.Value
            If b Is Nothing Then b = DBNull.Value
            If IsDBNull(a) OrElse IsDBNull(b) Then Return IsDBNull(a) AndAlso IsDBNull(b)
            If TypeOf a Is Byte() AndAlso TypeOf b Is Byte() Then Return CType(a, Byte()).SequenceEqual(CType(b, Byte()))
            If TypeOf a Is String OrElse TypeOf b Is String Then Return a.ToString = b.ToString
            Try
                Return a.Equals(Convert.ChangeType(b, a.GetType))
            Catch
                Return False
            End Try
        End Function

    End Module

End Namespace
