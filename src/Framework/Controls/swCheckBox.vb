Namespace Global.melralin.solutions.swWindowControls

    ''' <summary>
    ''' Check box bound by ZColumnName: checked when the column holds ZSaveValue ("Y" when not set);
    ''' unchecking writes "N". On a form with ColorCheckedControls it shows ZCheckedColor when checked.
    ''' </summary>
    Public Class swCheckBox
        Inherits System.Windows.Forms.CheckBox
        Implements IswBound

        Public Enum CheckedColors
            Green = 1
        End Enum

        Public Property ZTableName As String
        Public Property ZColumnName As String
        Public Property ZIsKey As Boolean
        Public Property ZControlId As Integer
        Public Property ZSaveValue As String
        Public Property ZDatabaseValue As String
        Public Property ZCheckedColor As melralin.Globals.swColors.ZColor

        ''' <summary>
        ''' The column value that means checked is ZSaveValue when set, else "Y". ZShow matches
        ''' against it and ZRead writes it, so reading and writing agree.
        ''' </summary>
        Private Function OnValue() As String
            Return If(ZSaveValue <> "", ZSaveValue, "Y")
        End Function

        ''' <summary>
        ''' Recolours before the base raises CheckedChanged, so handlers already see the new colour.
        ''' </summary>
        Protected Overrides Sub OnCheckedChanged(ByVal e As EventArgs)
            ShowColor()
            MyBase.OnCheckedChanged(e)
        End Sub

        Friend Sub ShowColor()
            melralin.Globals.swColors.ShowChecked(Me, Checked, ZCheckedColor)
        End Sub

        Private Function ZBoundColumn(ByVal sFormTable As String) As String Implements IswBound.ZBoundColumn
            Return BoundColumn(ZColumnName, ZTableName, sFormTable)
        End Function

        ''' <summary>
        ''' Nothing or DBNull unchecks the box and a Boolean is taken as is. Any other value checks
        ''' it when it equals OnValue (ignoring case and outer spaces) or is "1". With ZSaveValue
        ''' unset, " y " checks it and "N" unchecks it.
        ''' </summary>
        Private Sub ZShow(ByVal v As Object) Implements IswBound.ZShow
            If v Is Nothing OrElse IsDBNull(v) Then
                Checked = False
            ElseIf TypeOf v Is Boolean Then
                Checked = CBool(v)
            Else
                Checked = String.Compare(v.ToString.Trim, OnValue, True) = 0 OrElse v.ToString = "1"
            End If
        End Sub

        ''' <summary>
        ''' "True" or "False", so a before/after comparison shows whether the box was touched.
        ''' </summary>
        Private Function ZState() As String Implements IswBound.ZState
            Return Checked.ToString
        End Function

        ''' <summary>
        ''' String or untyped columns get OnValue or "N". Other types get 1 or 0 through ToColumn,
        ''' so a Boolean column receives Convert.ChangeType(1, Boolean) = True.
        ''' </summary>
        Private Function ZRead(ByVal t As Type) As Object Implements IswBound.ZRead
            If t Is GetType(String) OrElse t Is GetType(Object) Then Return If(Checked, OnValue(), "N")
            Return ToColumn(If(Checked, 1, 0), t)
        End Function

    End Class

    ''' <summary>
    ''' Radio button bound by ZColumnName: the radios of one column form a group; the checked one puts
    ''' its ZDatabaseValue (its Text when that is empty) in the column.
    ''' </summary>
    Public Class swRadioButton
        Inherits System.Windows.Forms.RadioButton
        Implements IswBound

        Public Enum swRadioButtonFamilies
            PaymentDetail1 = 1
            PatientBillingDetail2 = 2
        End Enum

        Public bInitialized As Boolean

        Public Property ZTableName As String
        Public Property ZColumnName As String
        Public Property ZIsKey As Boolean
        Public Property ZControlId As Integer
        Public Property ZDatabaseValue As String
        Public Property ZSaveValue As String
        Public Property ZFamily As swRadioButtonFamilies
        Public Property ZCheckedColor As melralin.Globals.swColors.ZColor

        ''' <summary>
        ''' A radio's value is ZDatabaseValue, or its Text when that is empty.
        ''' </summary>
        Private Function OnValue() As String
            Return If(ZDatabaseValue <> "", ZDatabaseValue, Text)
        End Function

        Protected Overrides Sub OnCheckedChanged(ByVal e As EventArgs)
            ShowColor()
            MyBase.OnCheckedChanged(e)
        End Sub

        Friend Sub ShowColor()
            melralin.Globals.swColors.ShowChecked(Me, Checked, ZCheckedColor)
        End Sub

        Private Function ZBoundColumn(ByVal sFormTable As String) As String Implements IswBound.ZBoundColumn
            Return BoundColumn(ZColumnName, ZTableName, sFormTable)
        End Function

        ''' <summary>
        ''' Nothing or DBNull unchecks the radio. Otherwise it is checked only when the column value
        ''' equals its OnValue, ignoring case and outer spaces.
        ''' </summary>
        Private Sub ZShow(ByVal v As Object) Implements IswBound.ZShow
            Checked = Not IsDBNull(v) AndAlso v IsNot Nothing AndAlso String.Compare(v.ToString.Trim, OnValue, True) = 0
        End Sub

        Private Function ZState() As String Implements IswBound.ZState
            Return Checked.ToString
        End Function

        Private Function ZRead(ByVal t As Type) As Object Implements IswBound.ZRead
            ' An unchecked radio returns Nothing rather than DBNull. Only the checked one yields
            ' its OnValue, converted by ToColumn.
            If Not Checked Then Return Nothing
            Return ToColumn(OnValue, t)
        End Function

    End Class

End Namespace
