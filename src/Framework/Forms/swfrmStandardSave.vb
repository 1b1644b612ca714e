Imports System.Data.SqlClient
Imports melralin.solutions.globals.swglobals
Imports melralin.solutions.swdbhelper
Imports melralin.solutions.swWindowControls

Namespace Global.melralin.solutions.swfrmStandardSave

    ''' <summary>
    ''' Base of the editing windows. On load it reads the row of ZTableName whose key columns (the
    ''' ZIsKey controls) match, or starts a new row when there is none, shows it in every control
    ''' with a ZColumnName and calls LoadComplete(bNew). Save runs ValidateForm, GetNewKey (new rows),
    ''' SaveBegin, writes the row (unless bManualSave) and SaveComplete.
    ''' </summary>
    Public Class swfrmStandardSave
        Inherits melralin.solutions.swfrmStandard.swfrmStandard

        ''' <summary>
        ''' Created in the constructor; its Click handler runs SaveForm and closes the window after
        ''' a successful save.
        ''' </summary>
        Friend WithEvents swButtonSave As swButton

        Public Property ZTableName As String
        Public Property bNew As Boolean
        Public Property bManualSave As Boolean
        Public Property AuditBeforeDescription As String
        Public Property AuditAfterDescription As String

        Private _ink As Microsoft.Ink.Ink
        Private ReadOnly aErrors As New List(Of String)
        Private aBound As New List(Of Control)
        ''' <summary>
        ''' The ZState of each bound control as it was last shown or saved; ReadControls writes only
        ''' controls whose state now differs.
        ''' </summary>
        Private hShown As New Dictionary(Of Control, String)
        Private _table As DataTable
        ''' <summary>
        ''' True while ReadControls copies control values into the row, so Table_ColumnChanged does
        ''' not show a value back in the control it came from.
        ''' </summary>
        Private bPulling As Boolean

        Public Sub New()
            MyBase.New()
            swButtonSave = New swButton
            swButtonSave.Location = New Point(8, 8)
            swButtonSave.Name = "swButtonSave"
            swButtonSave.Size = New Size(64, 64)
            swButtonSave.TabIndex = 0
            swButtonSave.Text = "Save"
            ' The 64-pixel Save button sits at the top of pnlStandard, so Close moves down to 8 +
            ' 64 + 8 = 80, leaving the same 8-pixel gap.
            swButtonClose.Location = New Point(8, 80)
            pnlStandard.Controls.Add(swButtonSave)
        End Sub

        ''' <summary>The ink an on-screen signature overlay writes into.</summary>
        Public Property inkForm As Microsoft.Ink.Ink
            Get
                ' An empty Ink is created on the first read, and again after the property has been
                ' set to Nothing.
                If _ink Is Nothing Then _ink = New Microsoft.Ink.Ink
                Return _ink
            End Get
            Set(ByVal value As Microsoft.Ink.Ink)
                _ink = value
            End Set
        End Property

        ''' <summary>
        ''' Returning False stops the save; a message added with AddErrorMessage stops it too, even
        ''' when this returns True.
        ''' </summary>
        Public Overridable Function ValidateForm() As Boolean
            Return True
        End Function

        ''' <summary>Gives a new row its key; by default each key column still empty gets GetKey.</summary>
        Public Overridable Function GetNewKey() As Boolean
            ' Only key columns still DBNull get GetKey, so key values the user typed, which
            ' LoadForm copied into the new row, are kept.
            If Table() Is Nothing Then Return True
            Dim row As DataRow = CurrentRow()
            For Each t As swTextBox In Keys.Where(Function(k) IsDBNull(row(ColumnOf(k))))
                row(ColumnOf(t)) = GetKey(ZTableName, ColumnOf(t))
            Next
            Return True
        End Function

        ''' <summary>
        ''' Runs after the controls have been read into the row and a new row has its key; False
        ''' stops the save before the write.
        ''' </summary>
        Public Overridable Function SaveBegin() As Boolean
            Return True
        End Function

        ''' <summary>
        ''' SaveForm ignores this return value; an override fails the save only by adding an error
        ''' message.
        ''' </summary>
        Public Overridable Function SaveComplete() As Boolean
            Return True
        End Function

        Public Sub AddErrorMessage(ByVal sMessage As String)
            aErrors.Add(sMessage)
        End Sub

        Public Sub EnableSaveButton()
            swButtonSave.Enabled = True
        End Sub

        Public Sub DisableSaveButton()
            swButtonSave.Enabled = False
        End Sub

        Public Sub ViewOnly()
            DisableSaveButton()
        End Sub

        Private Function Table() As DataTable
            ' Nothing when ZTableName is empty, LoadForm has not run, or ZTableName now names
            ' another table (case ignored), so SaveForm skips every row step.
            If ZTableName = "" OrElse _table Is Nothing OrElse String.Compare(_table.TableName, ZTableName, True) <> 0 Then Return Nothing
            Return _table
        End Function

        Private Function CurrentRow() As DataRow
            Return CType(BindingContext(myDataset, ZTableName).Current, DataRowView).Row
        End Function

        ''' <summary>
        ''' Searches all nested controls depth first, including the children of bound controls,
        ''' keeping those that name a column that exists in tbl.
        ''' </summary>
        Private Sub FindBound(ByVal parent As Control, ByVal tbl As DataTable)
            For Each c As Control In parent.Controls
                If TypeOf c Is IswBound Then
                    Dim sCol As String = CType(c, IswBound).ZBoundColumn(ZTableName)
                    If sCol <> "" AndAlso tbl.Columns.Contains(sCol) Then aBound.Add(c)
                End If
                FindBound(c, tbl)
            Next
        End Sub

        Private Function ColumnOf(ByVal c As Control) As String
            ' Looks the name up in the table's columns and returns the table's own spelling, so
            ' the comparison in Table_ColumnChanged matches.
            Return _table.Columns(CType(c, IswBound).ZBoundColumn(ZTableName)).ColumnName
        End Function

        Private Function Keys() As IEnumerable(Of swTextBox)
            Return aBound.OfType(Of swTextBox).Where(Function(t) t.ZIsKey)
        End Function

        Private Shared Function NoKey(ByVal t As swTextBox) As Boolean
            ' Blank or "0", after trimming, counts as no key value; for example " 0 " is no key.
            Return t.Text.Trim = "" OrElse t.Text.Trim = "0"
        End Function

        ' " where key1 = @k0 and ..." with the key values given
        Private Function KeyWhere(ByVal aParams As List(Of SqlParameter), ByVal fnValue As Func(Of swTextBox, Object)) As String
            Dim sWhere As String = ""
            For Each t As swTextBox In Keys()
                ' Parameter numbers continue from aParams.Count, so the key parameters follow
                ' parameters already in the list: with @p0 and @p1 present and keys id and line,
                ' this gives " where id = @k2 and line = @k3". With no key boxes it returns "".
                sWhere &= If(sWhere = "", " where ", " and ") & ColumnOf(t) & " = @k" & aParams.Count
                aParams.Add(New SqlParameter("@k" & aParams.Count, fnValue(t)))
            Next
            Return sWhere
        End Function

        Private Function KeyText(ByVal t As swTextBox) As Object
            Return ToColumn(t.Text, _table.Columns(ColumnOf(t)).DataType)
        End Function

        Friend Overrides Sub LoadForm()
            bNew = False
            If ZTableName <> "" Then
                ' the column layout first, to know which controls are bound
                Dim da As New SqlDataAdapter("select * from " & ZTableName & " where 1 = 0", gDBConnection1)
                ' Each load starts from a new table with no rows or handlers left from an earlier
                ' load.
                If myDataset.Tables.Contains(ZTableName) Then myDataset.Tables.Remove(ZTableName)
                da.Fill(myDataset, ZTableName)
                _table = myDataset.Tables(ZTableName)
                aBound.Clear()
                FindBound(Me, _table)
                ' A form with no key boxes always starts a new row.
                bNew = Not Keys.Any
                If Not bNew Then
                    Dim aParams As New List(Of SqlParameter)
                    da.SelectCommand.CommandText = "select * from " & ZTableName & KeyWhere(aParams, AddressOf KeyText)
                    da.SelectCommand.Parameters.AddRange(aParams.ToArray)
                    da.Fill(_table)
                    ' Key boxes holding "0" or nothing find no row, so the form starts a new row.
                    bNew = _table.Rows.Count = 0
                End If
                If bNew Then
                    Dim r As DataRow = _table.NewRow
                    ' Key values the user gave go into the new row; the others stay DBNull for
                    ' GetNewKey.
                    For Each t As swTextBox In Keys.Where(Function(k) Not NoKey(k))
                        r(ColumnOf(t)) = KeyText(t)
                    Next
                    ' The row is added to the table, so its RowState is Added and WriteRow inserts
                    ' it.
                    _table.Rows.Add(r)
                End If
                Dim row As DataRow = CurrentRow()
                For Each c As Control In aBound
                    ' a new row's key boxes keep their text ("0") until GetNewKey fills the key
                    If bNew AndAlso Keys.Contains(TryCast(c, swTextBox)) AndAlso IsDBNull(row(ColumnOf(c))) Then
                        hShown(c) = CType(c, IswBound).ZState
                    Else
                        ShowValue(c, row(ColumnOf(c)))
                    End If
                Next
                ' Attached once the row is built, so the key values copied above are not echoed
                ' back to the controls.
                AddHandler _table.ColumnChanged, AddressOf Table_ColumnChanged
            End If
            LoadComplete(bNew)
        End Sub

        Private Sub ShowValue(ByVal c As Control, ByVal v As Object)
            CType(c, IswBound).ZShow(v)
            ' This snapshot is what ReadControls compares against to find edits.
            hShown(c) = CType(c, IswBound).ZState
        End Sub

        ' a value the form writes into the row is shown in its controls
        Private Sub Table_ColumnChanged(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
            If bPulling Then Return
            For Each c As Control In aBound
                ' A value other code writes into the row, such as a key set by GetNewKey, appears
                ' in every control bound to that column.
                If ColumnOf(c) = e.Column.ColumnName Then ShowValue(c, e.ProposedValue)
            Next
        End Sub

        ''' <summary>The save: returns False when it stopped; the reasons are in the error list.</summary>
        Public Overridable Function SaveForm() As Boolean
            aErrors.Clear()
            Dim tbl As DataTable = Table()
            If tbl IsNot Nothing Then
                For Each t As swTextBox In aBound.OfType(Of swTextBox)()
                    If t.ZCheck <> "" Then AddErrorMessage(t.ZCheck)
                Next
            End If
            ' ValidateForm is called first, even when a ZCheck message is already listed, so its
            ' own messages are shown as well.
            If Not ValidateForm() OrElse aErrors.Count > 0 Then Return False
            If tbl IsNot Nothing AndAlso Not ReadControls() Then Return False
            If bNew AndAlso Not GetNewKey() Then Return False
            If Not SaveBegin() Then Return False
            ' With bManualSave, SaveBegin or SaveComplete must do the write; SaveComplete still
            ' runs.
            If tbl IsNot Nothing AndAlso Not bManualSave Then WriteRow()
            SaveComplete()
            ' Cleared after the first save, so the next save updates the row rather than inserting
            ' it.
            bNew = False
            ' Catches messages added by SaveComplete.
            If aErrors.Count > 0 Then Return False
            ' what is saved now is what a later save compares with
            For Each c As Control In aBound
                hShown(c) = CType(c, IswBound).ZState
            Next
            Return True
        End Function

        Private Function ReadControls() As Boolean
            Dim row As DataRow = CurrentRow()
            bPulling = True
            Try
                For Each c As Control In aBound
                    ' Controls whose state has not changed since being shown or saved are not
                    ' read.
                    If CType(c, IswBound).ZState <> hShown(c) Then
                        Try
                            Dim v As Object = CType(c, IswBound).ZRead(_table.Columns(ColumnOf(c)).DataType)
                            ' Nothing from ZRead leaves the column as it is; equal values are not
                            ' written, so the row does not change.
                            If v IsNot Nothing AndAlso Not SameValue(v, row(ColumnOf(c))) Then row(ColumnOf(c)) = v
                        Catch ex As Exception
                            ' The message is built from the column name with underscores as
                            ' spaces; for example, first_name becomes "first name". Values already
                            ' read from other controls stay in the row.
                            AddErrorMessage("Please enter a valid value for the " & ColumnOf(c).Replace("_", " ") & " field.")
                        End Try
                    End If
                Next
            Finally
                bPulling = False
            End Try
            Return aErrors.Count = 0
        End Function

        Private Sub WriteRow()
            ' Pending edits are committed so that the Current version holds the final values.
            BindingContext(myDataset, ZTableName).EndCurrentEdit()
            Dim row As DataRow = CurrentRow()
            row.EndEdit()
            Dim aParams As New List(Of SqlParameter)
            Dim sCols As String = "", sVals As String = "", sBefore As String = "", sAfter As String = ""
            For Each col As DataColumn In _table.Columns
                Dim v As Object = row(col)
                ' An added row has no Original version, so DBNull stands for "before", and only
                ' non-null columns are inserted.
                Dim o As Object = If(row.RowState = DataRowState.Added, DBNull.Value, row(col, DataRowVersion.Original))
                If SameValue(v, o) Then Continue For
                ' Values take @p0, @p1 and so on; KeyWhere numbers the key parameters after them.
                aParams.Add(New SqlParameter("@p" & aParams.Count, v))
                If row.RowState = DataRowState.Added Then
                    sCols &= If(sCols = "", "", ", ") & col.ColumnName
                    sVals &= If(sVals = "", "", ", ") & "@p" & (aParams.Count - 1)
                Else
                    sCols &= If(sCols = "", "", ", ") & col.ColumnName & " = @p" & (aParams.Count - 1)
                End If
                ' Byte array columns are written but left out of the audit text.
                If Not TypeOf v Is Byte() AndAlso Not TypeOf o Is Byte() Then
                    sBefore &= col.ColumnName & ": " & o.ToString & vbCrLf
                    sAfter &= col.ColumnName & ": " & v.ToString & vbCrLf
                End If
            Next
            ' Nothing changed: no SQL and no audit entry.
            If sCols = "" Then
                row.AcceptChanges()
                Return
            End If
            Dim sSQL As String
            If row.RowState = DataRowState.Added Then
                sSQL = "insert into " & ZTableName & " (" & sCols & ") values (" & sVals & ")"
            Else
                ' The key condition uses the Original values, so a row whose key was edited is
                ' still found under its stored key.
                sSQL = "update " & ZTableName & " set " & sCols & KeyWhere(aParams, Function(t) row(ColumnOf(t), DataRowVersion.Original))
            End If
            dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSQL, aParams.ToArray)
            ' Ids come from patient_id, case_id and visit_id where the table has them, else 0.
            ' bNew is still True here for a first save, because SaveForm clears it only after
            ' this.
            AuditInsert(ZScreenId, IdOf(row, "patient_id"), IdOf(row, "case_id"), IdOf(row, "visit_id"), _
                If(AuditBeforeDescription <> "", AuditBeforeDescription, sBefore), If(AuditAfterDescription <> "", AuditAfterDescription, sAfter), _
                ZTableName, If(bNew, "Add ", "Edit ") & ZTableName, If(bNew, "A", "M"))
            ' The saved values become the Original version that the next save compares with.
            row.AcceptChanges()
        End Sub

        Private Function IdOf(ByVal row As DataRow, ByVal sCol As String) As Integer
            If Not _table.Columns.Contains(sCol) OrElse IsDBNull(row(sCol)) Then Return 0
            Return CInt(row(sCol))
        End Function

        Private Sub swButtonSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles swButtonSave.Click
            Dim bSaved As Boolean = SaveForm()
            ' SaveForm may return False without a message, for example when ValidateForm or
            ' SaveBegin refuses; then nothing is shown and the window stays open.
            If aErrors.Count > 0 Then
                MessageBox.Show(String.Join(vbCrLf, aErrors), "Please correct the following", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ElseIf bSaved AndAlso Not bManualSave Then
                Close()
            End If
        End Sub

    End Class

End Namespace
