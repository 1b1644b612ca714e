Imports System.Data.SqlClient
Imports melralin.solutions.globals.swglobals
Imports melralin.solutions.swdbhelper

Namespace Global.melralin.solutions.swWindowControls

    ''' <summary>
    ''' Combo box bound by ZColumnName: ZDataType "Number" binds the id (SelectedValue), otherwise the
    ''' text. LoadComboBox fills the list from the SELECT stored for ZComboBoxId in
    ''' combobox_definitions (first column the value, second the text shown).
    ''' </summary>
    Public Class swComboBox
        Inherits System.Windows.Forms.ComboBox
        Implements IswBound

        Public Enum swComboBoxes
            Patient_ImageType = 100
        End Enum

        Private _list As DataTable

        Public Property ZTableName As String
        Public Property ZColumnName As String
        Public Property ZIsKey As Boolean
        Public Property ZDataType As String
        Public Property ZControlId As Integer
        Public Property ZComboBoxId As Integer

        ''' <summary>
        ''' True when ZDataType is "Number" in any case. The combo then binds the list's value
        ''' column; otherwise it binds its text.
        ''' </summary>
        Private Function ByValue() As Boolean
            Return String.Compare(ZDataType, "Number", True) = 0
        End Function

        ''' <summary>
        ''' The first reader is closed before the stored SELECT runs on the same connection, as
        ''' dbHelper needs. A missing definition row or empty sql_text leaves an empty bound list.
        ''' </summary>
        Public Sub LoadComboBox()
            Dim sSQL As String = ""
            Dim dr As SqlDataReader = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, "select sql_text from combobox_definitions where combobox_id = @id", New SqlParameter("@id", ZComboBoxId))
            If dr.Read Then sSQL = sNullToEmpty(dr(0))
            dr.Close()
            _list = New DataTable("list")
            ' In by-value mode the value column is typed Integer, otherwise String, so ZShow and
            ' ZRead can convert to it.
            _list.Columns.Add("value", If(ByValue(), GetType(Integer), GetType(String)))
            _list.Columns.Add("text", GetType(String))
            If sSQL <> "" Then
                dr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
                While dr.Read
                    ' A NULL value stays DBNull. Others are converted to the column type, so "12"
                    ' becomes 12 in a by-value list.
                    _list.Rows.Add(If(dr.IsDBNull(0), DBNull.Value, ToColumn(dr(0), _list.Columns(0).DataType)), sNullToEmpty(dr(1)))
                End While
                dr.Close()
            End If
            ' The binding is cleared first and the new table assigned last, after the display and
            ' value members name its text and value columns.
            DataSource = Nothing
            DisplayMember = "text"
            ValueMember = "value"
            DataSource = _list
        End Sub

        ''' <summary>Empty text clears a drop-down list's choice, as on Windows (Mono's ComboBox keeps it).</summary>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(ByVal value As String)
                If DropDownStyle = ComboBoxStyle.DropDownList AndAlso String.IsNullOrEmpty(value) Then ClearChoice() Else MyBase.Text = value
            End Set
        End Property

        ''' <summary>
        ''' Before LoadComboBox has built the list, only the text is added and nValue is dropped.
        ''' Afterwards the pair becomes a row of the bound table.
        ''' </summary>
        Public Sub AddItem(ByVal nValue As Integer, ByVal sText As String)
            If _list Is Nothing Then
                Items.Add(sText)
            Else
                _list.Rows.Add(nValue, sText)
            End If
        End Sub

        Private Function ZBoundColumn(ByVal sFormTable As String) As String Implements IswBound.ZBoundColumn
            Return BoundColumn(ZColumnName, ZTableName, sFormTable)
        End Function

        ''' <summary>No item chosen. Set twice: Mono's bound combo snaps from a later item back to item 0 the first time.</summary>
        Private Sub ClearChoice()
            SelectedIndex = -1
            SelectedIndex = -1
        End Sub

        ''' <summary>
        ''' Nothing or DBNull clears the choice, and an editable combo also clears its text. In
        ''' by-value mode v is converted to the value type and selected by SelectedValue. Otherwise
        ''' an exact text match is selected; with no match, a drop-down list clears its choice and
        ''' an editable combo takes v as text.
        ''' </summary>
        Private Sub ZShow(ByVal v As Object) Implements IswBound.ZShow
            If v Is Nothing OrElse IsDBNull(v) Then
                ClearChoice()
                If DropDownStyle <> ComboBoxStyle.DropDownList Then Text = ""
            ElseIf ByValue() AndAlso _list IsNot Nothing Then
                SelectedValue = ToColumn(v, _list.Columns(0).DataType)
            Else
                Dim i As Integer = FindStringExact(v.ToString)
                If i >= 0 Then SelectedIndex = i Else If DropDownStyle = ComboBoxStyle.DropDownList Then ClearChoice() Else Text = v.ToString
            End If
        End Sub

        ''' <summary>
        ''' Index and text joined by "|", such as "2|Other", so a new choice or new typed text both
        ''' show as a change.
        ''' </summary>
        Private Function ZState() As String Implements IswBound.ZState
            Return SelectedIndex & "|" & Text
        End Function

        Private Function ZRead(ByVal t As Type) As Object Implements IswBound.ZRead
            If ByValue() AndAlso _list IsNot Nothing Then
                ' No choice in by-value mode reads as NULL. In text mode, empty text also ends as
                ' DBNull through ToColumn.
                If SelectedIndex < 0 Then Return DBNull.Value
                Return ToColumn(SelectedValue, t)
            End If
            Return ToColumn(Text, t)
        End Function

    End Class

End Namespace
