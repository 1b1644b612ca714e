Namespace Global.melralin.solutions.swWindowControls

    ''' <summary>
    ''' Date picker bound by ZColumnName: a NULL date shows blank and unchecked (Value = MinDate, the
    ''' "no date" value); checking it shows today. Once bInitializing is cleared, a value change shows
    ''' the date in OriginalFormat unless bSkipValueChangedFormating. bStayFalse: the load keeps NULL
    ''' dates unchecked.
    ''' </summary>
    Public Class swDateTimePicker
        Inherits System.Windows.Forms.DateTimePicker
        Implements IswBound

        Public bInitializing As Boolean = True
        Public bStayFalse As Boolean = True
        Public bSkipValueChangedFormating As Boolean
        Public Property OriginalFormat As DateTimePickerFormat = DateTimePickerFormat.Long

        ''' <summary>
        ''' True while a NULL date is shown as blank (Custom format " ").
        ''' </summary>
        Private _blank As Boolean
        ''' <summary>
        ''' True while ZShow sets the value, so OnValueChanged skips its formatting and blank
        ''' handling.
        ''' </summary>
        Private _pushing As Boolean
        ''' <summary>
        ''' CustomFormat saved before blanking, restored by ShowDate.
        ''' </summary>
        Private _custom As String
        ''' <summary>
        ''' Checked state at key or mouse down, compared at key or mouse up to detect a tick.
        ''' </summary>
        Private _checkedBefore As Boolean

        Public Property ZTableName As String
        Public Property ZColumnName As String
        Public Property ZIsKey As Boolean
        Public Property ZControlId As Integer

        ''' <summary>
        ''' Leaving blank restores the saved custom format and OriginalFormat. Otherwise
        ''' OriginalFormat is restored only if it changed and bSkipValueChangedFormating is off.
        ''' </summary>
        Private Sub ShowDate()
            If _blank Then
                _blank = False
                CustomFormat = _custom
                Format = OriginalFormat
            ElseIf Not bSkipValueChangedFormating AndAlso Format <> OriginalFormat Then
                Format = OriginalFormat
            End If
        End Sub

        Protected Overrides Sub OnValueChanged(ByVal e As EventArgs)
            ' Works only outside ZShow and while the date counts (no check box, or ticked).
            If Not _pushing AndAlso (Not ShowCheckBox OrElse Checked) Then
                ' A blank picker still at MinDate jumps to today. Setting Value re-enters this
                ' method, which shows the date and raises the event once; returning here avoids
                ' raising it a second time for MinDate.
                If Value = MinDate AndAlso _blank Then
                    Value = Today
                    Return
                End If
                If _blank OrElse Not bInitializing Then ShowDate()
            End If
            MyBase.OnValueChanged(e)
        End Sub

        ' a tick or untick by the user raises ValueChanged, as on Windows (Mono raises none); ticking a
        ' blank picker shows today
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            _checkedBefore = Checked
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            _checkedBefore = Checked
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            ShowChecked()
        End Sub

        Protected Overrides Sub OnKeyUp(ByVal e As KeyEventArgs)
            MyBase.OnKeyUp(e)
            ShowChecked()
        End Sub

        Private Sub ShowChecked()
            ' Only a real tick or untick since the key or mouse went down continues.
            If Not ShowCheckBox OrElse Checked = _checkedBefore Then Return
            _checkedBefore = Checked
            ' Ticking a blank picker sets today, which raises ValueChanged through OnValueChanged.
            ' Any other tick calls OnValueChanged directly so listeners hear of it.
            If _blank AndAlso Checked Then Value = Today Else OnValueChanged(EventArgs.Empty)
        End Sub

        Private Function ZBoundColumn(ByVal sFormTable As String) As String Implements IswBound.ZBoundColumn
            Return BoundColumn(ZColumnName, ZTableName, sFormTable)
        End Function

        Private Sub ZShow(ByVal v As Object) Implements IswBound.ZShow
            ' _pushing stays on for every set below, so OnValueChanged neither formats nor jumps
            ' to today.
            _pushing = True
            If v Is Nothing OrElse IsDBNull(v) Then
                ' CustomFormat is saved only when not already blank, so a second NULL does not
                ' save the blank " " format.
                If Not _blank Then _custom = CustomFormat
                _blank = True
                Format = DateTimePickerFormat.Custom
                CustomFormat = " "
                Value = MinDate
                Checked = False
            Else
                Value = CDate(v)
                Checked = True
                ShowDate()
            End If
            _pushing = False
        End Sub

        Private Function ZState() As String Implements IswBound.ZState
            ' "True|" plus the date when unticked, "False|" plus the date otherwise, with the date
            ' as yyyyMMdd so a time change alone does not count.
            Return (ShowCheckBox AndAlso Not Checked) & "|" & Value.Date.ToString("yyyyMMdd")
        End Function

        Private Function ZRead(ByVal t As Type) As Object Implements IswBound.ZRead
            ' Unticked, or still blank at MinDate, reads as NULL. Otherwise only the date part is
            ' kept.
            If (ShowCheckBox AndAlso Not Checked) OrElse (_blank AndAlso Value = MinDate) Then Return DBNull.Value
            Return ToColumn(Value.Date, t)
        End Function

    End Class

End Namespace
