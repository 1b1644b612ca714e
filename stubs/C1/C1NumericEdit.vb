' Stand-in for the ComponentOne numeric edit box (C1.Win.C1Input), which no package registry serves:
' a TextBox holding a Decimal Value shown as currency text in the current culture. ValueChanged is
' raised only when the value really changes (a handler that sets the same value again must not recurse).
Imports System.ComponentModel

Namespace C1.Win.C1Input

    Public Enum FormatTypeEnum
        DefaultFormat = 0
        Currency = 4
    End Enum

    <Flags>
    Public Enum DropDownControlButtonFlags
        None = 0
    End Enum

    Public Class C1NumericEdit
        Inherits TextBox
        Implements ISupportInitialize

        Public Event ValueChanged As EventHandler

        Private decValue As Decimal, eFormat As FormatTypeEnum

        Public Sub New()
            ShowValue()
        End Sub

        Public Property VisibleButtons As DropDownControlButtonFlags
        Public Property ValueIsDbNull As Boolean

        Public Property FormatType As FormatTypeEnum
            Get
                Return eFormat
            End Get
            Set(ByVal value As FormatTypeEnum)
                eFormat = value
                ShowValue()
            End Set
        End Property

        ' Always a boxed Decimal; Nothing or DBNull read as 0.
        Public Property Value As Object
            Get
                Return decValue
            End Get
            Set(ByVal value As Object)
                Dim d As Decimal = If(value Is Nothing OrElse TypeOf value Is DBNull, 0D, CDec(value))
                If d = decValue Then Return
                decValue = d
                ShowValue()
                RaiseEvent ValueChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Private Sub ShowValue()
            Text = If(eFormat = FormatTypeEnum.Currency, decValue.ToString("C"), decValue.ToString())
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
