Namespace Global.melralin.solutions.swWindowControls

    Public Class swLabel
        Inherits System.Windows.Forms.Label
        Public Property ZControlId As Integer
    End Class

    Public Class swButton
        Inherits System.Windows.Forms.Button
        Public Property ZControlId As Integer
    End Class

    Public Class swButtonGeneric
        Inherits System.Windows.Forms.Button
        Public Property ZControlId As Integer
    End Class

    Public Class swGroupBox
        Inherits System.Windows.Forms.GroupBox
    End Class

    ''' <summary>Tab control; owner-drawn tabs show their page's text.</summary>
    Public Class swTabControl
        Inherits System.Windows.Forms.TabControl

        ''' <summary>
        ''' Draws the page's text centred in the tab's bounds, then lets the base raise DrawItem.
        ''' </summary>
        Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
            TextRenderer.DrawText(e.Graphics, TabPages(e.Index).Text, Font, e.Bounds, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            MyBase.OnDrawItem(e)
        End Sub
    End Class

    Public Class swPanel
        Inherits System.Windows.Forms.Panel

        Public Enum PanelTypes
            ZCheckPanel = 1
        End Enum

        Public Property ZColumnName As String
        Public Property ZPanelType As PanelTypes
    End Class

    ''' <summary>List view; with ZAllowDelete its context menu ZMyContextMenu is attached for the
    ''' form's delete items.</summary>
    Public Class swListView
        Inherits System.Windows.Forms.ListView

        ''' <summary>
        ''' One menu per list view, kept for its lifetime. Items added through ZMyContextMenu
        ''' survive switching ZAllowDelete off and on.
        ''' </summary>
        Private ReadOnly _menu As New ContextMenu
        Private _allowDelete As Boolean

        Public ReadOnly Property ZMyContextMenu As ContextMenu
            Get
                Return _menu
            End Get
        End Property

        Public Property ZAllowDelete As Boolean
            Get
                Return _allowDelete
            End Get
            Set(ByVal value As Boolean)
                _allowDelete = value
                ' True attaches _menu as the context menu and False detaches it.
                ContextMenu = If(value, _menu, Nothing)
            End Set
        End Property

        Public Sub AddRow(ByVal item As ListViewItem)
            Items.Add(item)
        End Sub
    End Class

End Namespace

Namespace Global.melralin.Globals

    Public NotInheritable Class swColors

        Public Enum ZColor
            ZGreen = 1
            ZDarkGreen = 2
        End Enum

        ''' <summary>Shows a checked check/radio box in its ZCheckedColor when its form has
        ''' ColorCheckedControls on.</summary>
        Friend Shared Sub ShowChecked(ByVal ctl As Control, ByVal bChecked As Boolean, ByVal nColor As ZColor)
            ' Only a control on a swfrmStandard with ColorCheckedControls on is coloured. A
            ' control on no form or another form type, or with colour 0 (unset), is left alone.
            Dim frm = TryCast(ctl.FindForm, melralin.solutions.swfrmStandard.swfrmStandard)
            If frm Is Nothing OrElse Not frm.ColorCheckedControls OrElse nColor = 0 Then Return
            If bChecked Then
                ' ZGreen gives Green and any other nonzero value gives DarkGreen. Unchecking
                ' restores the inherited colour.
                ctl.ForeColor = If(nColor = ZColor.ZGreen, Color.Green, Color.DarkGreen)
            Else
                ctl.ResetForeColor()
            End If
        End Sub

    End Class

End Namespace
