Imports System.Globalization

Namespace Global.melralin.solutions.swWindowControls

    ''' <summary>
    ''' Text box bound by ZColumnName. Z_Val_ValidText limits the keys typed, Z_Val_MaskEdit ("#" a
    ''' digit) shows "_" for each digit not typed yet, and the save checks the text (ZCheck).
    ''' </summary>
    Public Class swTextBox
        Inherits System.Windows.Forms.TextBox
        Implements IswBound

        Public Enum ValidationModes
            None = 0
            NoEvaluation
            NotSet
            MaskedValidation
            ZNone
            TextOnly
            AllowList
            MaskEdit
            Alpha
            PositiveWholeNumber
            NoAlpha
            Numeric
            NumericOnly
            Number
            IntegerDigitOnly
            MultipleWholeNumbers
            OnlySpecifiedText
            PostError
            TextValidation
            [Default]
        End Enum

        Public Enum RegularExpressionModes
            None = 0
            Standard
            NotSet
            NoCheck
            GeneralNoLimit
            ZAlphaNumeric
            Undefined
            [Default]
            UserRegEx
        End Enum

        ''' <summary>
        ''' Never Nothing. "#" marks a digit slot and every other character is fixed.
        ''' </summary>
        Private _mask As String = ""

        Public Property ZTableName As String
        Public Property ZColumnName As String
        Public Property ZIsKey As Boolean
        Public Property ZDataType As String
        Public Property ZControlId As Integer
        Public Property ZNotesMiscKey As Boolean
        Public Property ZScreenPartId As Integer
        Public Property EnableSpellChecking As Boolean
        Public Property Z_Val_ValidationMode As ValidationModes
        Public Property Z_Val_RegExPattern As RegularExpressionModes
        Public Property Z_Val_ValidText As String
        Public Property Z_Val_Required As Boolean
        Public Property Z_Val_ShowErrorIcon As Boolean
        Public Property Z_Val_FieldReference As String

        Public Property Z_Val_MaskEdit As String
            Get
                Return _mask
            End Get
            Set(ByVal value As String)
                _mask = If(value, "")
                ' Setting a mask on an empty box shows its placeholder at once, so "##/##/####"
                ' shows "__/__/____".
                If _mask <> "" AndAlso Text = "" Then Text = EmptyMask()
            End Set
        End Property

        Private Function EmptyMask() As String
            Return _mask.Replace("#", "_")
        End Function

        Private Function IsBlank() As Boolean
            ' The untouched placeholder counts as blank, so it reads as DBNull and fails
            ' Z_Val_Required.
            Return Text = "" OrElse (_mask <> "" AndAlso Text = EmptyMask())
        End Function

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            ' Printable keys missing from Z_Val_ValidText are dropped. Control keys such as
            ' Backspace always pass, and an empty list allows every key.
            If Not Char.IsControl(e.KeyChar) AndAlso Z_Val_ValidText <> "" AndAlso Z_Val_ValidText.IndexOf(e.KeyChar) < 0 Then e.Handled = True
            If _mask <> "" AndAlso Text = "" Then Text = EmptyMask()
            ' Slot editing runs only while the text is exactly as long as the mask.
            If _mask <> "" AndAlso Not Me.ReadOnly AndAlso Text.Length = _mask.Length Then
                Dim a() As Char = Text.ToCharArray
                Dim i As Integer = SelectionStart
                ' A digit fills the first "#" slot at or after the caret, skipping fixed
                ' characters, and the caret moves past it. With "##/##/####" and the caret at 2,
                ' the digit lands at 3. Past the last slot it is discarded.
                If Char.IsDigit(e.KeyChar) Then
                    While i < _mask.Length AndAlso _mask(i) <> "#"c
                        i += 1
                    End While
                    If i < _mask.Length Then
                        a(i) = e.KeyChar
                        Text = New String(a)
                        SelectionStart = i + 1
                    End If
                    e.Handled = True
                ElseIf e.KeyChar = ControlChars.Back Then
                    i -= 1
                    While i >= 0 AndAlso _mask(i) <> "#"c
                        i -= 1
                    End While
                    If i >= 0 Then
                        a(i) = "_"c
                        Text = New String(a)
                        SelectionStart = i
                    End If
                    e.Handled = True
                ElseIf Not Char.IsControl(e.KeyChar) Then
                    e.Handled = True
                End If
            End If
            MyBase.OnKeyPress(e)
        End Sub

        ''' <summary>
        ''' For "first_name" with no Z_Val_FieldReference, messages say "first name". With neither
        ''' set, the control's Name is used.
        ''' </summary>
        Private Function FieldName() As String
            If Z_Val_FieldReference <> "" Then Return Z_Val_FieldReference
            If ZColumnName <> "" Then Return ZColumnName.Replace("_", " ")
            Return Name
        End Function

        ''' <summary>The validation message for the current text, or "".</summary>
        Friend Function ZCheck() As String
            ' Blank text is judged first and only by Z_Val_Required. After that, each test can
            ' only clear bOk.
            Dim s As String = Text.Trim
            If IsBlank() Then
                If Z_Val_Required Then Return "Please enter a value for the " & FieldName() & " field."
                Return ""
            End If
            Dim bOk As Boolean = True
            ' A "_" left in the mask means some slot is unfilled.
            If _mask <> "" AndAlso Text.Contains("_") Then bOk = False
            If Z_Val_ValidText <> "" AndAlso s.Any(Function(ch) Z_Val_ValidText.IndexOf(ch) < 0) Then bOk = False
            ' ZDataType is matched ignoring case. "number" and "smallint" need a whole number in
            ' the current culture, and "date" also accepts MM/dd/yyyy.
            Select Case If(ZDataType, "").ToLower
                Case "number", "smallint"
                    bOk = bOk AndAlso Long.TryParse(s, NumberStyles.Integer, CultureInfo.CurrentCulture, Nothing)
                Case "decimal"
                    bOk = bOk AndAlso IsNumeric(s)
                Case "date"
                    bOk = bOk AndAlso (IsDate(s) OrElse DateTime.TryParseExact(s, "MM/dd/yyyy", CultureInfo.InvariantCulture, DateTimeStyles.None, Nothing))
            End Select
            ' Modes not listed add no check.
            Select Case Z_Val_ValidationMode
                Case ValidationModes.PositiveWholeNumber, ValidationModes.IntegerDigitOnly
                    bOk = bOk AndAlso s.All(Function(ch) Char.IsDigit(ch))
                Case ValidationModes.Numeric, ValidationModes.NumericOnly, ValidationModes.Number
                    bOk = bOk AndAlso IsNumeric(s)
            End Select
            If bOk Then Return ""
            Return "Please enter a valid value for the " & FieldName() & " field."
        End Function

        Private Function ZBoundColumn(ByVal sFormTable As String) As String Implements IswBound.ZBoundColumn
            Return BoundColumn(ZColumnName, ZTableName, sFormTable)
        End Function

        Private Sub ZShow(ByVal v As Object) Implements IswBound.ZShow
            Dim s As String
            If v Is Nothing OrElse IsDBNull(v) Then
                s = ""
            ElseIf TypeOf v Is DateTime Then
                ' With a "##/##/####" mask the date is written as invariant MM/dd/yyyy so it fits
                ' the slots. Otherwise the current culture's short date is used.
                s = If(_mask = "##/##/####", CDate(v).ToString("MM/dd/yyyy", CultureInfo.InvariantCulture), CDate(v).ToShortDateString)
            ElseIf TypeOf v Is Decimal Then
                ' At least two and at most four decimals, so 12.5 shows "12.50" and 1.23456 shows
                ' "1.2346".
                s = CDec(v).ToString("0.00##")
            Else
                s = v.ToString
            End If
            If _mask <> "" Then
                If s = "" Then
                    s = EmptyMask()
                ElseIf s.Length <> _mask.Length Then
                    ' digits stored without the mask's punctuation are laid into it
                    Dim d As String = New String(s.Where(Function(ch) Char.IsDigit(ch)).ToArray)
                    ' Only when the digit count equals the slot count. For mask "(###) ###-####" a
                    ' stored "5551234567" has ten digits and shows "(555) 123-4567". Otherwise the
                    ' value is shown as stored.
                    If d.Length = _mask.Count(Function(ch) ch = "#"c) Then
                        Dim a() As Char = _mask.ToCharArray
                        Dim j As Integer = 0
                        For i As Integer = 0 To a.Length - 1
                            If a(i) = "#"c Then a(i) = d(j) : j += 1
                        Next
                        s = New String(a)
                    End If
                End If
            End If
            Text = s
        End Sub

        Private Function ZState() As String Implements IswBound.ZState
            ' The raw text, placeholder included.
            Return Text
        End Function

        Private Function ZRead(ByVal t As Type) As Object Implements IswBound.ZRead
            ' Otherwise the full text, mask punctuation included, goes through ToColumn, which
            ' trims it for non-string columns.
            If IsBlank() Then Return DBNull.Value
            Return ToColumn(Text, t)
        End Function

    End Class

End Namespace
