' Stand-in for the ComponentOne FlexGrid (C1.Win.C1FlexGrid), which no package registry serves.
' An owner-drawn Windows Forms grid with only the members this program calls. Row 0 is the header
' and counts in Rows.Count; Item(0, c) is the column caption (Nothing when empty). Cells hold
' objects coerced to the cell style's or column's DataType; a value that does not convert is not
' stored. Column names are looked up ignoring case. ColumnInfo takes the project's line format
' ("Fixed=r,c" then "Name|Caption|Width|Visible|DataType|Format" per column) or the designer's
' inline "n,f,0,0,0,w,Columns:i{Key:Value;...}<Tab>..." form; StyleInfo takes "Name|Key:Value;...".
Imports System.ComponentModel
Imports System.Globalization
Imports GRow = C1.Win.C1FlexGrid.Row

Namespace C1.Win.C1FlexGrid

    Public Enum SelectionModeEnum
        Cell
        Row
    End Enum
    Public Enum AllowSortingEnum
        None
        Free
    End Enum
    Public Enum AllowDraggingEnum
        None
        Columns
    End Enum
    Public Enum AllowMergingEnum
        None
        Free
    End Enum
    Public Enum KeyActionEnum
        None
        MoveAcrossOut
    End Enum
    Public Enum TextAlignEnum
        GeneralCenter
        LeftCenter
        CenterCenter
        RightCenter
        LeftTop
    End Enum

    ''' <summary>
    ''' C1FlexGrid's RowColEventArgs has a Cancel property that a BeforeEdit handler can set to stop
    ''' the edit; this stub has none, so a handler can only block an edit by making the cell
    ''' uneditable, which StartEdit checks again after raising BeforeEdit.
    ''' </summary>
    Public Class RowColEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer
        Public Sub New(ByVal row As Integer, ByVal col As Integer)
            Me.Row = row : Me.Col = col
        End Sub
    End Class

    ''' <summary>
    ''' C1FlexGrid's BeforeMouseDownEventArgs also carries the mouse position and a Cancel flag;
    ''' this stub passes only the button, and the click always goes on to the grid's own handling.
    ''' </summary>
    Public Class BeforeMouseDownEventArgs
        Inherits EventArgs
        Public ReadOnly Property Button As MouseButtons
        Public Sub New(ByVal button As MouseButtons)
            Me.Button = button
        End Sub
    End Class

    ' Unset values (Color.Empty, Nothing, GeneralCenter) fall through: cell style, row style, column, Normal.
    Public Class CellStyle
        Public ReadOnly Property Name As String
        Public Property BackColor As Color
        Public Property ForeColor As Color
        Public Property Font As Font
        Public Property Format As String
        Public Property DataType As Type
        Public Property TextAlign As TextAlignEnum
        Friend Sub New(ByVal sName As String)
            Name = sName
        End Sub
    End Class

    Public Class CellStyleCollection
        Private ReadOnly d As New Dictionary(Of String, CellStyle)(StringComparer.OrdinalIgnoreCase)
        Friend Sub New()
            ' Only these four built-in styles exist in this stub, while C1FlexGrid also has others
            ' such as Alternate and Focus; looking one of those up by name here gives Nothing
            ' unless StyleInfo or Add created it.
            For Each s As String In {"Normal", "Fixed", "Highlight", "EmptyArea"}
                d(s) = New CellStyle(s)
            Next
        End Sub
        Default Public ReadOnly Property Item(ByVal name As String) As CellStyle
            Get
                Dim s As CellStyle = Nothing
                d.TryGetValue(name, s)
                Return s
            End Get
        End Property
        Public ReadOnly Property Normal As CellStyle
            Get
                Return d("Normal")
            End Get
        End Property
        Public ReadOnly Property EmptyArea As CellStyle
            Get
                Return d("EmptyArea")
            End Get
        End Property
        ' An existing style of that name is returned as it is.
        Public Function Add(ByVal name As String, Optional ByVal basedOn As CellStyle = Nothing) As CellStyle
            Dim s As CellStyle = Item(name)
            If s IsNot Nothing Then Return s
            s = New CellStyle(name)
            If basedOn IsNot Nothing Then
                s.BackColor = basedOn.BackColor : s.ForeColor = basedOn.ForeColor : s.Font = basedOn.Font
                s.Format = basedOn.Format : s.DataType = basedOn.DataType : s.TextAlign = basedOn.TextAlign
            End If
            d(name) = s
            Return s
        End Function
    End Class

    Public Class Column
        Friend g As C1FlexGrid
        Private sCaption As String, nWidth As Integer = -1, bVisible As Boolean = True
        Public Property Name As String
        Public Property DataType As Type
        Public Property Format As String
        Public Property Caption As String
            Get
                Return sCaption
            End Get
            Set(ByVal value As String)
                sCaption = value : g.Changed()
            End Set
        End Property
        Public Property Width As Integer
            Get
                Return nWidth
            End Get
            Set(ByVal value As Integer)
                nWidth = value : g.Changed()
            End Set
        End Property
        Public Property Visible As Boolean
            Get
                Return bVisible
            End Get
            Set(ByVal value As Boolean)
                bVisible = value : g.Changed()
            End Set
        End Property
        Public ReadOnly Property Index As Integer
            Get
                Return g.Cols.lst.IndexOf(Me)
            End Get
        End Property
    End Class

    Public Class Row
        Friend g As C1FlexGrid, idx As Integer, Height As Integer = -1
        Friend vals As New Dictionary(Of Column, Object)
        Friend cStyle As New Dictionary(Of Column, CellStyle), cImage As New Dictionary(Of Column, Image)
        Friend spans As New List(Of Point)
        Private oStyle As CellStyle, bVisible As Boolean = True
        Public Property UserData As Object
        Public Property AllowEditing As Boolean = True
        Public Property AllowMerging As Boolean
        Public ReadOnly Property Index As Integer
            Get
                Return idx
            End Get
        End Property
        Public Property Visible As Boolean
            Get
                Return bVisible
            End Get
            Set(ByVal value As Boolean)
                bVisible = value : g.Changed()
            End Set
        End Property
        Public Property Style As CellStyle
            Get
                Return oStyle
            End Get
            Set(ByVal value As CellStyle)
                oStyle = value : g.Changed()
            End Set
        End Property
        Default Public Property Item(ByVal col As Integer) As Object
            Get
                Return g.GetCell(Me, g.Cols(col))
            End Get
            Set(ByVal value As Object)
                g.SetCell(Me, g.Cols(col), value)
            End Set
        End Property
        Default Public Property Item(ByVal colName As String) As Object
            Get
                Return g.GetCell(Me, g.Cols(colName))
            End Get
            Set(ByVal value As Object)
                g.SetCell(Me, g.Cols(colName), value)
            End Set
        End Property
    End Class

    Public Class RowCollection
        Implements IEnumerable
        Friend g As C1FlexGrid, lst As New List(Of GRow), Fixed As Integer = 1
        Private nDefault As Integer = -1
        Public Property DefaultSize As Integer
            Get
                Return If(nDefault > 0, nDefault, g.Font.Height + 6)
            End Get
            Set(ByVal value As Integer)
                nDefault = value : g.Changed()
            End Set
        End Property
        Public Property Count As Integer
            Get
                Return lst.Count
            End Get
            Set(ByVal value As Integer)
                If value < lst.Count Then lst.RemoveRange(value, lst.Count - value)
                Do While lst.Count < value
                    lst.Add(New GRow With {.g = g, .idx = lst.Count})
                Loop
                g.Moved()
            End Set
        End Property
        Default Public ReadOnly Property Item(ByVal index As Integer) As GRow
            Get
                Return lst(index)
            End Get
        End Property
        Public Function Add() As GRow
            Count = lst.Count + 1
            Return lst(lst.Count - 1)
        End Function
        Public Sub Remove(ByVal index As Integer)
            RemoveRange(index, 1)
        End Sub
        Public Sub RemoveRange(ByVal index As Integer, ByVal count As Integer)
            lst.RemoveRange(index, count)
            For i As Integer = index To lst.Count - 1
                lst(i).idx = i
            Next
            g.Moved()
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return lst.ToArray().GetEnumerator()
        End Function
    End Class

    Public Class ColumnCollection
        Friend g As C1FlexGrid, lst As New List(Of Column), Fixed As Integer, DefaultSize As Integer = 100
        Public Property Count As Integer
            Get
                Return lst.Count
            End Get
            Set(ByVal value As Integer)
                If value < lst.Count Then lst.RemoveRange(value, lst.Count - value)
                Do While lst.Count < value
                    lst.Add(New Column With {.g = g})
                Loop
                g.Moved()
            End Set
        End Property
        Default Public ReadOnly Property Item(ByVal index As Integer) As Column
            Get
                Return lst(index)
            End Get
        End Property
        ' An unknown name throws, as a missing column in a grid schema should show.
        Default Public ReadOnly Property Item(ByVal name As String) As Column
            Get
                For Each c As Column In lst
                    If String.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase) Then Return c
                Next
                Throw New ArgumentOutOfRangeException("name", name, "No such column in " & g.Name)
            End Get
        End Property
        Public Function Add() As Column
            Count = lst.Count + 1
            Return lst(lst.Count - 1)
        End Function
    End Class

    ' A block of cells; Data writes the top-left cell, Style applies to every cell.
    Public Class CellRange
        Friend g As C1FlexGrid, r1, c1, r2, c2 As Integer
        ''' <summary>
        ''' C1FlexGrid assigns a value set through CellRange.Data to every cell of the range; this
        ''' stub writes only the cell at r1, c1.
        ''' </summary>
        Public Property Data As Object
            Get
                Return g(r1, c1)
            End Get
            Set(ByVal value As Object)
                g(r1, c1) = value
            End Set
        End Property
        Public WriteOnly Property Style As CellStyle
            Set(ByVal value As CellStyle)
                For r As Integer = r1 To r2
                    For c As Integer = c1 To c2
                        g.SetCellStyle(r, c, value)
                    Next
                Next
            End Set
        End Property
    End Class

    ' Merged ranges are drawn as one cell per row, showing the top-left cell of each row's span.
    Public Class MergedRangeCollection
        Friend g As C1FlexGrid
        ''' <summary>
        ''' C1FlexGrid honours MergedRanges only when AllowMerging is Custom, and Free merges
        ''' neighbouring cells with equal content; this stub has no Custom, ignores AllowMerging and
        ''' draws every range added here.
        ''' </summary>
        Public Sub Add(ByVal range As CellRange)
            For r As Integer = range.r1 To range.r2
                g.Rows(r).spans.Add(New Point(Math.Min(range.c1, range.c2), Math.Max(range.c1, range.c2)))
            Next
            g.Changed()
        End Sub
    End Class

    Public Class GridTree
        Public Property Column As Integer = -1
    End Class

    Public Class C1FlexGrid
        Inherits Control
        Implements ISupportInitialize

        Public Event BeforeEdit(ByVal sender As Object, ByVal e As RowColEventArgs)
        Public Event AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs)
        Public Event BeforeMouseDown(ByVal sender As Object, ByVal e As BeforeMouseDownEventArgs)

        Public ReadOnly Property Rows As RowCollection
        Public ReadOnly Property Cols As ColumnCollection
        Public ReadOnly Property Styles As New CellStyleCollection
        Public ReadOnly Property MergedRanges As MergedRangeCollection
        ''' <summary>
        ''' Tree.Column is only stored: no outline tree is drawn in that column, unlike C1FlexGrid.
        ''' </summary>
        Public ReadOnly Property Tree As New GridTree
        Public Property AllowEditing As Boolean = True
        ''' <summary>
        ''' Only stored: a header click never sorts, since OnMouseDown acts only on rows below the
        ''' fixed ones, whereas C1FlexGrid sorts by the clicked column when AllowSorting is Free.
        ''' </summary>
        Public Property AllowSorting As AllowSortingEnum
        ''' <summary>
        ''' Only stored: columns cannot be dragged to a new position here, unlike C1FlexGrid set to
        ''' Columns.
        ''' </summary>
        Public Property AllowDragging As AllowDraggingEnum
        Public Property AllowMerging As AllowMergingEnum
        Public Property AutoResize As Boolean
        Public Property ExtendLastCol As Boolean
        Public Property ScrollBars As ScrollBars = ScrollBars.Both
        Public Property SelectionMode As SelectionModeEnum
        Public Property KeyActionTab As KeyActionEnum
        Public Property ComboList As String

        Private nRow As Integer = -1, nCol As Integer, nUpdate As Integer, ptMouse As New Point(-1, -1)
        Private sColumnInfo, sStyleInfo As String
        Private ReadOnly vsb As New VScrollBar With {.Dock = DockStyle.Right, .Visible = False}
        Private ReadOnly hsb As New HScrollBar With {.Dock = DockStyle.Bottom, .Visible = False}
        Private edCtl As Control, edRow As GRow, edCol As Column

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            Rows = New RowCollection With {.g = Me}
            Cols = New ColumnCollection With {.g = Me, .Fixed = 1}
            MergedRanges = New MergedRangeCollection With {.g = Me}
            AddHandler vsb.ValueChanged, AddressOf Scrolled
            AddHandler hsb.ValueChanged, AddressOf Scrolled
            Controls.Add(vsb) : Controls.Add(hsb)
            Cols.Count = 10
            Rows.Count = 50
        End Sub

#Region "Data"
        Default Public Property Item(ByVal row As Integer, ByVal col As Integer) As Object
            Get
                Return Rows(row)(col)
            End Get
            Set(ByVal value As Object)
                Rows(row)(col) = value
            End Set
        End Property

        Default Public Property Item(ByVal row As Integer, ByVal colName As String) As Object
            Get
                Return Rows(row)(colName)
            End Get
            Set(ByVal value As Object)
                Rows(row)(colName) = value
            End Set
        End Property

        Friend Function GetCell(ByVal r As GRow, ByVal c As Column) As Object
            If r.idx = 0 Then Return If(String.IsNullOrEmpty(c.Caption), Nothing, c.Caption)
            Dim v As Object = Nothing
            r.vals.TryGetValue(c, v)
            Return v
        End Function

        Friend Sub SetCell(ByVal r As GRow, ByVal c As Column, ByVal v As Object)
            If r.idx = 0 Then
                c.Caption = If(v Is Nothing, Nothing, v.ToString())
                Return
            End If
            Dim cs As CellStyle = Nothing
            r.cStyle.TryGetValue(c, cs)
            Dim t As Type = If(cs IsNot Nothing AndAlso cs.DataType IsNot Nothing, cs.DataType, c.DataType)
            If v Is Nothing OrElse TypeOf v Is DBNull Then
                r.vals.Remove(c)
            ElseIf t Is Nothing OrElse t Is GetType(Object) OrElse t.IsInstanceOfType(v) Then
                r.vals(c) = v
            ElseIf TypeOf v Is String AndAlso CStr(v).Trim() = "" Then
                r.vals.Remove(c)
            Else
                Try
                    r.vals(c) = CompilerServices.Conversions.ChangeType(v, t)
                Catch ex As Exception
                    Return
                End Try
            End If
            Changed()
        End Sub

        Public Sub SetCellStyle(ByVal row As Integer, ByVal col As Integer, ByVal style As CellStyle)
            Rows(row).cStyle(Cols(col)) = style
            Changed()
        End Sub

        Public Sub SetCellImage(ByVal row As Integer, ByVal col As Integer, ByVal image As Image)
            Rows(row).cImage(Cols(col)) = image
            Changed()
        End Sub

        Public Function GetCellRange(ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer) As CellRange
            Return New CellRange With {.g = Me, .r1 = r1, .c1 = c1, .r2 = r2, .c2 = c2}
        End Function

        Public Sub RemoveItem(ByVal index As Integer)
            Rows.Remove(index)
        End Sub

        Public Sub BeginUpdate()
            nUpdate += 1
        End Sub

        Public Sub EndUpdate()
            nUpdate = Math.Max(0, nUpdate - 1)
            Changed()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            BeginUpdate()
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            EndUpdate()
        End Sub

        Friend Sub Changed()
            If nUpdate = 0 Then Invalidate()
        End Sub

        ' After rows or columns come or go: the cursor stays on a data row, or -1 when there is none.
        Friend Sub Moved()
            If edRow IsNot Nothing AndAlso (edRow.idx >= Rows.Count OrElse Rows(edRow.idx) IsNot edRow) Then EndEdit(False)
            If Rows.Count <= Rows.Fixed Then
                nRow = -1
            Else
                nRow = Math.Min(Math.Max(nRow, Rows.Fixed), Rows.Count - 1)
            End If
            nCol = Math.Max(Math.Min(nCol, Cols.Count - 1), Math.Min(Cols.Fixed, Cols.Count - 1))
            Changed()
        End Sub
#End Region

#Region "Schema strings"
        Public Property ColumnInfo As String
            Get
                Return sColumnInfo
            End Get
            Set(ByVal value As String)
                sColumnInfo = value
                If String.IsNullOrEmpty(value) Then Return
                Dim specs As New List(Of Dictionary(Of String, String))
                If value.Contains("Columns:") Then
                    ' designer form: count,fixed cols,...,default width,Columns:i{Key:Value;}<Tab>...
                    Dim head() As String = value.Substring(0, value.IndexOf("Columns:")).Split(","c)
                    Cols.Fixed = CInt(head(1))
                    If head.Length > 5 AndAlso head(5) <> "" Then Cols.DefaultSize = CInt(head(5))
                    For i As Integer = 1 To CInt(head(0))
                        specs.Add(New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase))
                    Next
                    For Each item As String In value.Substring(value.IndexOf("Columns:") + 8).Split(ControlChars.Tab)
                        Dim b As Integer = item.IndexOf("{"c)
                        If b < 1 Then Continue For
                        Dim n As Integer = CInt(item.Substring(0, b))
                        Do While specs.Count <= n
                            specs.Add(New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase))
                        Loop
                        For Each kv As String In item.Substring(b + 1).TrimEnd("}"c).Split(";"c)
                            Dim p As Integer = kv.IndexOf(":"c)
                            If p > 0 Then specs(n)(kv.Substring(0, p)) = kv.Substring(p + 1).Trim(""""c)
                        Next
                    Next
                Else
                    Rows.Fixed = 1 : Cols.Fixed = 0
                    For Each line As String In value.Replace(vbCr, "").Split(ControlChars.Lf)
                        If line.Trim() = "" Then Continue For
                        If line.StartsWith("Fixed=", StringComparison.OrdinalIgnoreCase) Then
                            Dim f() As String = line.Substring(6).Split(","c)
                            Rows.Fixed = CInt(f(0)) : Cols.Fixed = CInt(f(1))
                            Continue For
                        End If
                        Dim a() As String = (line & "|||||").Split("|"c)
                        Dim d As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                        d("Name") = a(0) : d("Caption") = a(1) : d("Width") = a(2) : d("Visible") = a(3)
                        d("DataType") = a(4) : d("Format") = a(5)
                        specs.Add(d)
                    Next
                End If
                Cols.lst.Clear()
                Cols.Count = specs.Count
                nCol = Math.Min(Cols.Fixed, Cols.Count - 1)
                For i As Integer = 0 To specs.Count - 1
                    Dim s As Dictionary(Of String, String) = specs(i), c As Column = Cols(i), v As String = Nothing
                    If s.TryGetValue("Name", v) AndAlso v <> "" Then c.Name = v
                    If s.TryGetValue("Caption", v) AndAlso v <> "" Then c.Caption = v
                    If s.TryGetValue("Width", v) AndAlso v <> "" Then c.Width = CInt(v)
                    If s.TryGetValue("Visible", v) AndAlso v <> "" Then c.Visible = CBool(v)
                    If s.TryGetValue("DataType", v) AndAlso v <> "" Then c.DataType = Type.GetType(v, True, True)
                    If s.TryGetValue("Format", v) AndAlso v <> "" Then c.Format = v
                Next
            End Set
        End Property

        Public Property StyleInfo As String
            Get
                Return sStyleInfo
            End Get
            Set(ByVal value As String)
                ' C1FlexGrid writes styles as Name{Key:Value;} entries; given that form, this stub
                ' finds no "|" in the line and adds one style named after the whole line, setting
                ' none of its values.
                sStyleInfo = value
                If value Is Nothing Then Return
                For Each line As String In value.Replace(vbCr, "").Split(ControlChars.Lf)
                    Dim p As Integer = line.IndexOf("|"c)
                    If line.Trim() = "" Then Continue For
                    Dim s As CellStyle = Styles.Add(If(p < 0, line, line.Substring(0, p)).Trim())
                    If p < 0 Then Continue For
                    For Each kv As String In line.Substring(p + 1).Split(";"c)
                        Dim k As Integer = kv.IndexOf(":"c)
                        If k < 1 Then Continue For
                        Dim v As String = kv.Substring(k + 1).Trim()
                        Select Case kv.Substring(0, k).Trim().ToLowerInvariant()
                            Case "backcolor" : s.BackColor = ColorTranslator.FromHtml(v)
                            Case "forecolor" : s.ForeColor = ColorTranslator.FromHtml(v)
                            Case "format" : s.Format = v
                            Case "datatype" : s.DataType = Type.GetType(v, True, True)
                            Case "textalign" : s.TextAlign = CType([Enum].Parse(GetType(TextAlignEnum), v, True), TextAlignEnum)
                            Case "font"
                                Dim f() As String = v.Split(","c)
                                Dim fs As FontStyle = FontStyle.Regular
                                If v.IndexOf("bold", StringComparison.OrdinalIgnoreCase) > 0 Then fs = fs Or FontStyle.Bold
                                If v.IndexOf("italic", StringComparison.OrdinalIgnoreCase) > 0 Then fs = fs Or FontStyle.Italic
                                s.Font = New Font(f(0).Trim(), Single.Parse(f(1), CultureInfo.InvariantCulture), fs)
                        End Select
                    Next
                Next
                Changed()
            End Set
        End Property
#End Region

#Region "Cursor"
        ''' <summary>
        ''' Read-only in this stub, whereas C1FlexGrid lets Row be set to move the cursor; here that
        ''' is done through Select.
        ''' </summary>
        Public ReadOnly Property Row As Integer
            Get
                Return nRow
            End Get
        End Property

        ''' <summary>
        ''' Always equal to Row, because this stub keeps no selection range; in C1FlexGrid RowSel is
        ''' the other end of an extended selection and can differ from Row.
        ''' </summary>
        Public ReadOnly Property RowSel As Integer
            Get
                Return nRow
            End Get
        End Property

        ' Row under the mouse: 0 on the header, -1 outside the rows.
        Public ReadOnly Property MouseRow As Integer
            Get
                Return HitRow(ptMouse.Y)
            End Get
        End Property

        ' Last row shown (even in part) in the scrolling area.
        Public ReadOnly Property BottomRow As Integer
            Get
                Dim y As Integer = FixedHeight() - vsb.Value, last As Integer = Rows.Fixed - 1, vh As Integer = ViewSize().Height
                For r As Integer = Rows.Fixed To Rows.Count - 1
                    If y >= vh Then Exit For
                    If RowHeight(r) > 0 Then last = r
                    y += RowHeight(r)
                Next
                Return last
            End Get
        End Property

        Public Overloads Sub [Select](ByVal row As Integer, ByVal col As Integer)
            MoveTo(row, col)
        End Sub

        Private Sub MoveTo(ByVal r As Integer, ByVal c As Integer)
            EndEdit(True)
            If r < Rows.Fixed OrElse r >= Rows.Count OrElse c < 0 OrElse c >= Cols.Count Then Return
            nRow = r : nCol = c
            UpdateScrollBars()
            Dim top As Integer = 0
            For i As Integer = Rows.Fixed To r - 1
                top += RowHeight(i)
            Next
            Dim h As Integer = ViewSize().Height - FixedHeight()
            If top < vsb.Value Then
                SetScroll(vsb, top)
            ElseIf top + RowHeight(r) > vsb.Value + h Then
                SetScroll(vsb, top + RowHeight(r) - h)
            End If
            Invalidate()
        End Sub
#End Region

#Region "Layout"
        Private Function RowHeight(ByVal r As Integer) As Integer
            Dim o As GRow = Rows(r)
            Return If(Not o.Visible, 0, If(o.Height > 0, o.Height, Rows.DefaultSize))
        End Function

        Private Function FixedHeight() As Integer
            Dim h As Integer = 0
            For r As Integer = 0 To Math.Min(Rows.Fixed, Rows.Count) - 1
                h += RowHeight(r)
            Next
            Return h
        End Function

        Private Function ViewSize() As Size
            Return New Size(ClientSize.Width - If(vsb.Visible, vsb.Width, 0), ClientSize.Height - If(hsb.Visible, hsb.Height, 0))
        End Function

        ' Left edge and width of every column, scrolled; the last visible one fills the width if ExtendLastCol.
        Private Sub ColumnEdges(ByRef xs() As Integer, ByRef ws() As Integer, ByVal viewWidth As Integer, ByVal scrollX As Integer)
            Dim n As Integer = Cols.Count, x As Integer = 0, last As Integer = -1
            ReDim xs(n - 1) : ReDim ws(n - 1)
            For c As Integer = 0 To n - 1
                Dim o As Column = Cols(c)
                ws(c) = If(Not o.Visible, 0, If(o.Width >= 0, o.Width, Cols.DefaultSize))
                If ws(c) > 0 Then last = c
                x += ws(c)
            Next
            If ExtendLastCol AndAlso last >= 0 AndAlso x < viewWidth Then ws(last) += viewWidth - x
            x = 0
            For c As Integer = 0 To n - 1
                xs(c) = x - If(c >= Cols.Fixed, scrollX, 0)
                x += ws(c)
            Next
        End Sub

        Private Sub SetScroll(ByVal sb As ScrollBar, ByVal v As Integer)
            sb.Value = Math.Max(0, Math.Min(v, Math.Max(0, sb.Maximum - sb.LargeChange + 1)))
        End Sub

        Private Sub UpdateScrollBars()
            Dim totalH As Integer = 0, totalW As Integer = 0
            For r As Integer = 0 To Rows.Count - 1
                totalH += RowHeight(r)
            Next
            For Each c As Column In Cols.lst
                totalW += If(Not c.Visible, 0, If(c.Width >= 0, c.Width, Cols.DefaultSize))
            Next
            Dim cs As Size = ClientSize, canV As Boolean = (ScrollBars And ScrollBars.Vertical) <> 0
            Dim canH As Boolean = (ScrollBars And ScrollBars.Horizontal) <> 0
            Dim needV As Boolean = canV AndAlso totalH > cs.Height
            Dim needH As Boolean = canH AndAlso totalW > cs.Width - If(needV, vsb.Width, 0)
            If canV AndAlso needH AndAlso Not needV Then needV = totalH > cs.Height - hsb.Height
            If vsb.Visible <> needV Then vsb.Visible = needV
            If hsb.Visible <> needH Then hsb.Visible = needH
            Dim fixedW As Integer = 0
            For c As Integer = 0 To Math.Min(Cols.Fixed, Cols.Count) - 1
                fixedW += If(Cols(c).Visible, If(Cols(c).Width >= 0, Cols(c).Width, Cols.DefaultSize), 0)
            Next
            Dim vs As Size = ViewSize(), fh As Integer = FixedHeight()
            SetRange(vsb, totalH - fh, vs.Height - fh, Rows.DefaultSize, needV)
            SetRange(hsb, totalW - fixedW, vs.Width - fixedW, 20, needH)
        End Sub

        Private Sub SetRange(ByVal sb As ScrollBar, ByVal content As Integer, ByVal page As Integer, ByVal smallStep As Integer, ByVal used As Boolean)
            If Not used Then content = 0
            page = Math.Max(1, page)
            If sb.Maximum <> Math.Max(0, content - 1) Then sb.Maximum = Math.Max(0, content - 1)
            If sb.LargeChange <> page Then sb.LargeChange = page
            sb.SmallChange = Math.Max(1, smallStep)
            SetScroll(sb, sb.Value)
        End Sub

        Private Sub Scrolled(ByVal sender As Object, ByVal e As EventArgs)
            EndEdit(True)
            Invalidate()
        End Sub

        Private Function HitRow(ByVal y As Integer) As Integer
            If y < 0 OrElse y >= ViewSize().Height Then Return -1
            Dim top As Integer = 0, fh As Integer = FixedHeight()
            For r As Integer = 0 To Rows.Count - 1
                If r = Rows.Fixed Then top -= vsb.Value
                Dim h As Integer = RowHeight(r)
                If y >= top AndAlso y < top + h AndAlso (r < Rows.Fixed OrElse y >= fh) Then Return r
                top += h
                If top > y AndAlso r >= Rows.Fixed Then Exit For
            Next
            Return -1
        End Function

        Private Function HitCol(ByVal x As Integer) As Integer
            Dim xs() As Integer = Nothing, ws() As Integer = Nothing
            Dim vw As Integer = ViewSize().Width
            ColumnEdges(xs, ws, vw, hsb.Value)
            If x >= vw Then Return -1
            For c As Integer = Cols.Count - 1 To 0 Step -1
                If ws(c) > 0 AndAlso x >= xs(c) AndAlso x < xs(c) + ws(c) Then Return c
            Next
            Return -1
        End Function

        Private Function CellBounds(ByVal r As Integer, ByVal c As Integer) As Rectangle
            Dim xs() As Integer = Nothing, ws() As Integer = Nothing
            ColumnEdges(xs, ws, ViewSize().Width, hsb.Value)
            Dim y As Integer = 0
            For i As Integer = 0 To r - 1
                If i = Rows.Fixed Then y -= vsb.Value
                y += RowHeight(i)
            Next
            If r = Rows.Fixed Then y -= vsb.Value
            Return New Rectangle(xs(c), y, ws(c), RowHeight(r))
        End Function
#End Region

#Region "Painting"
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            UpdateScrollBars()
            Dim gr As Graphics = e.Graphics, vs As Size = ViewSize()
            gr.Clear(Pick(Styles.EmptyArea.BackColor, SystemColors.AppWorkspace))
            Dim xs() As Integer = Nothing, ws() As Integer = Nothing
            ColumnEdges(xs, ws, vs.Width, hsb.Value)
            Dim fh As Integer = FixedHeight(), fw As Integer = 0
            For c As Integer = 0 To Math.Min(Cols.Fixed, Cols.Count) - 1
                fw += ws(c)
            Next
            ' scrolling cells, then fixed columns, then fixed rows on top
            For pass As Integer = 0 To 3
                Dim fixedRow As Boolean = pass >= 2, fixedCol As Boolean = (pass Mod 2) = 1
                gr.SetClip(New Rectangle(If(fixedCol, 0, fw), If(fixedRow, 0, fh), Math.Max(0, If(fixedCol, fw, vs.Width - fw)), Math.Max(0, If(fixedRow, fh, vs.Height - fh))))
                Dim y As Integer = 0
                For r As Integer = 0 To Rows.Count - 1
                    If r = Rows.Fixed Then y -= vsb.Value
                    Dim h As Integer = RowHeight(r)
                    If (r < Rows.Fixed) = fixedRow AndAlso h > 0 AndAlso y + h > 0 AndAlso y < vs.Height Then
                        Dim o As GRow = Rows(r)
                        For c As Integer = 0 To Cols.Count - 1
                            If (c < Cols.Fixed) <> fixedCol Then Continue For
                            Dim cc As Integer = c, si As Integer = o.spans.FindIndex(Function(p) cc >= p.X AndAlso cc <= p.Y), c2 As Integer = c
                            If si >= 0 Then
                                If c <> o.spans(si).X Then Continue For
                                c2 = Math.Min(o.spans(si).Y, Cols.Count - 1)
                            End If
                            Dim w As Integer = xs(c2) + ws(c2) - xs(c)
                            If w > 0 Then PaintCell(gr, o, Cols(c), New Rectangle(xs(c), y, w, h), fixedRow OrElse fixedCol, si >= 0)
                        Next
                    End If
                    If y >= vs.Height Then Exit For
                    y += h
                Next
            Next
            gr.ResetClip()
            MyBase.OnPaint(e)
        End Sub

        Private Shared Function Pick(ByVal c As Color, ByVal dflt As Color) As Color
            Return If(c.IsEmpty, dflt, c)
        End Function

        Private Function CellText(ByVal o As GRow, ByVal c As Column, ByVal fmt As String) As String
            Dim v As Object = GetCell(o, c)
            If v Is Nothing Then Return ""
            If Not String.IsNullOrEmpty(fmt) AndAlso o.idx >= Rows.Fixed AndAlso TypeOf v Is IFormattable Then
                Return DirectCast(v, IFormattable).ToString(fmt, CultureInfo.CurrentCulture)
            End If
            Return v.ToString()
        End Function

        ' Style chain for one cell: cell style, row style, built-in style; returns the format to use.
        Private Function Resolve(ByVal o As GRow, ByVal c As Column, ByVal isFixed As Boolean, ByRef back As Color, ByRef fore As Color,
                                 ByRef fnt As Font, ByRef align As TextAlignEnum) As String
            Dim cs As CellStyle = Nothing, fmt As String = Nothing
            o.cStyle.TryGetValue(c, cs)
            Dim selected As Boolean = Not isFixed AndAlso o.idx = nRow AndAlso (SelectionMode = SelectionModeEnum.Row)
            If selected Then
                back = Pick(Styles("Highlight").BackColor, SystemColors.Highlight)
                fore = Pick(Styles("Highlight").ForeColor, SystemColors.HighlightText)
            End If
            Dim chain() As CellStyle = {cs, If(isFixed, Nothing, o.Style), If(isFixed, Styles("Fixed"), Nothing), Styles.Normal}
            For i As Integer = 0 To 3
                If i = 2 AndAlso fmt Is Nothing Then fmt = c.Format
                Dim s As CellStyle = chain(i)
                If s Is Nothing Then Continue For
                If back.IsEmpty Then back = s.BackColor
                If fore.IsEmpty Then fore = s.ForeColor
                If fnt Is Nothing Then fnt = s.Font
                If align = TextAlignEnum.GeneralCenter Then align = s.TextAlign
                If fmt Is Nothing Then fmt = s.Format
            Next
            back = Pick(back, If(isFixed, SystemColors.Control, SystemColors.Window))
            fore = Pick(fore, If(isFixed, SystemColors.ControlText, SystemColors.WindowText))
            If fnt Is Nothing Then fnt = Font
            Return fmt
        End Function

        Private Sub PaintCell(ByVal gr As Graphics, ByVal o As GRow, ByVal c As Column, ByVal rc As Rectangle, ByVal isFixed As Boolean, ByVal merged As Boolean)
            Dim back, fore As Color, fnt As Font = Nothing, align As TextAlignEnum
            Dim fmt As String = Resolve(o, c, isFixed, back, fore, fnt, align)
            Using b As New SolidBrush(back)
                gr.FillRectangle(b, rc)
            End Using
            Dim rt As Rectangle = Rectangle.Inflate(rc, -2, -1)
            Dim img As Image = Nothing
            If o.cImage.TryGetValue(c, img) AndAlso img IsNot Nothing Then
                Dim ih As Integer = Math.Min(img.Height, rt.Height), iw As Integer = img.Width * ih \ Math.Max(1, img.Height)
                gr.DrawImage(img, rt.X, rt.Y + (rt.Height - ih) \ 2, iw, ih)
                rt.X += iw + 2 : rt.Width -= iw + 2
            End If
            If Not isFixed AndAlso c.DataType Is GetType(Boolean) AndAlso Not merged Then
                Dim v As Object = GetCell(o, c), sz As Integer = Math.Min(13, rc.Height - 2)
                ControlPaint.DrawCheckBox(gr, New Rectangle(rc.X + (rc.Width - sz) \ 2, rc.Y + (rc.Height - sz) \ 2, sz, sz),
                                          If(v IsNot Nothing AndAlso CBool(v), ButtonState.Checked Or ButtonState.Flat, ButtonState.Flat))
            Else
                Dim v As Object = GetCell(o, c), txt As String = CellText(o, c, fmt)
                Using sf As New StringFormat(), tb As New SolidBrush(fore)
                    sf.Trimming = StringTrimming.EllipsisCharacter
                    If rc.Height < fnt.Height * 2 Then sf.FormatFlags = StringFormatFlags.NoWrap
                    sf.LineAlignment = If(align = TextAlignEnum.LeftTop, StringAlignment.Near, StringAlignment.Center)
                    Select Case align
                        Case TextAlignEnum.CenterCenter : sf.Alignment = StringAlignment.Center
                        Case TextAlignEnum.RightCenter : sf.Alignment = StringAlignment.Far
                        Case TextAlignEnum.GeneralCenter
                            If Not isFixed AndAlso (TypeOf v Is Decimal OrElse TypeOf v Is Double OrElse TypeOf v Is Integer OrElse TypeOf v Is Single OrElse TypeOf v Is Long) Then sf.Alignment = StringAlignment.Far
                    End Select
                    gr.DrawString(txt, fnt, tb, rt, sf)
                End Using
            End If
            Using p As New Pen(If(isFixed, SystemColors.ControlDark, Color.LightGray))
                gr.DrawLine(p, rc.Right - 1, rc.Top, rc.Right - 1, rc.Bottom - 1)
                gr.DrawLine(p, rc.Left, rc.Bottom - 1, rc.Right - 1, rc.Bottom - 1)
            End Using
            If Not isFixed AndAlso o.idx = nRow AndAlso c.Index = nCol AndAlso SelectionMode = SelectionModeEnum.Cell AndAlso Focused Then
                ControlPaint.DrawFocusRectangle(gr, Rectangle.Inflate(rc, -1, -1))
            End If
        End Sub

        ' Taller rows where a cell's (or merged span's) text needs more than one line.
        Public Sub AutoSizeRows()
            Dim xs() As Integer = Nothing, ws() As Integer = Nothing
            ColumnEdges(xs, ws, ViewSize().Width, 0)
            Using bmp As New Bitmap(1, 1), gr As Graphics = Graphics.FromImage(bmp)
                For r As Integer = Rows.Fixed To Rows.Count - 1
                    Dim o As GRow = Rows(r), h As Integer = Rows.DefaultSize
                    For c As Integer = 0 To Cols.Count - 1
                        Dim w As Integer = ws(c), c2 As Integer = c
                        Dim cc As Integer = c, si As Integer = o.spans.FindIndex(Function(p) p.X = cc)
                        If si >= 0 Then c2 = Math.Min(o.spans(si).Y, Cols.Count - 1) : w = xs(c2) + ws(c2) - xs(c)
                        If w <= 4 Then Continue For
                        Dim back, fore As Color, fnt As Font = Nothing, align As TextAlignEnum
                        Dim txt As String = CellText(o, Cols(c), Resolve(o, Cols(c), False, back, fore, fnt, align))
                        If txt.Length * fnt.Size * 0.5 < w AndAlso txt.IndexOf(ControlChars.Lf) < 0 Then Continue For
                        h = Math.Max(h, CInt(Math.Ceiling(gr.MeasureString(txt, fnt, w - 4).Height)) + 4)
                    Next
                    o.Height = If(h > Rows.DefaultSize, h, -1)
                Next
            End Using
            Changed()
        End Sub
#End Region

#Region "Input and editing"
        Private Function CanEdit(ByVal r As Integer, ByVal c As Integer) As Boolean
            Return AllowEditing AndAlso r >= Rows.Fixed AndAlso r < Rows.Count AndAlso c >= Cols.Fixed AndAlso c < Cols.Count AndAlso
                Rows(r).AllowEditing AndAlso Rows(r).Visible AndAlso Cols(c).Visible
        End Function

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            ptMouse = e.Location
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            ptMouse = e.Location
            RaiseEvent BeforeMouseDown(Me, New BeforeMouseDownEventArgs(e.Button))
            If e.Button = MouseButtons.Left Then
                EndEdit(True)
                Focus()
                Dim r As Integer = HitRow(e.Y), c As Integer = HitCol(e.X)
                If r >= Rows.Fixed AndAlso c >= 0 Then
                    Dim wasCurrent As Boolean = (r = nRow AndAlso c = nCol)
                    MoveTo(r, Math.Max(c, Math.Min(Cols.Fixed, Cols.Count - 1)))
                    If CanEdit(r, c) AndAlso (wasCurrent OrElse Cols(c).DataType Is GetType(Boolean)) Then StartEdit(r, c, Nothing)
                End If
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            MyBase.OnDoubleClick(e)
            Dim r As Integer = HitRow(ptMouse.Y), c As Integer = HitCol(ptMouse.X)
            If edCtl Is Nothing AndAlso CanEdit(r, c) AndAlso Cols(c).DataType IsNot GetType(Boolean) Then StartEdit(r, c, Nothing)
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            If vsb.Visible Then SetScroll(vsb, vsb.Value - Math.Sign(e.Delta) * 3 * Rows.DefaultSize)
            MyBase.OnMouseWheel(e)
        End Sub

        Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.Enter : Return True
                Case Keys.Tab : Return KeyActionTab = KeyActionEnum.MoveAcrossOut AndAlso Not TabLeaves(keyData)
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        ' Tab (Shift+Tab) at the last (first) editable cell leaves the grid.
        Private Function TabLeaves(ByVal keyData As Keys) As Boolean
            Return NextCell((keyData And Keys.Shift) <> 0).X < 0
        End Function

        Private Function NextCell(ByVal back As Boolean) As Point
            Dim r As Integer = nRow, c As Integer = nCol, d As Integer = If(back, -1, 1)
            If r < 0 Then Return New Point(-1, -1)
            Do
                c += d
                If c >= Cols.Count Then c = Cols.Fixed : r += 1
                If c < Cols.Fixed Then c = Cols.Count - 1 : r -= 1
                If r < Rows.Fixed OrElse r >= Rows.Count Then Return New Point(-1, -1)
            Loop Until Cols(c).Visible AndAlso Rows(r).Visible
            Return New Point(c, r)
        End Function

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            Dim r As Integer = nRow, c As Integer = nCol, d As Integer = 0
            Select Case e.KeyCode
                Case Keys.Up, Keys.Down, Keys.Enter
                    d = If(e.KeyCode = Keys.Up, -1, 1)
                    r += d
                    Do While r >= Rows.Fixed AndAlso r < Rows.Count AndAlso Not Rows(r).Visible
                        r += d
                    Loop
                    MoveTo(r, c)
                Case Keys.Left, Keys.Right
                    d = If(e.KeyCode = Keys.Left, -1, 1)
                    c += d
                    Do While c >= Cols.Fixed AndAlso c < Cols.Count AndAlso Not Cols(c).Visible
                        c += d
                    Loop
                    MoveTo(r, c)
                Case Keys.Tab
                    Dim p As Point = NextCell(e.Shift)
                    If p.X >= 0 Then MoveTo(p.Y, p.X)
                Case Keys.F2
                    StartEdit(r, c, Nothing)
                Case Keys.Space
                    If CanEdit(r, c) AndAlso Cols(c).DataType Is GetType(Boolean) Then StartEdit(r, c, Nothing)
                Case Else
                    MyBase.OnKeyDown(e)
                    Return
            End Select
            e.Handled = True
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If Not e.Handled AndAlso Not Char.IsControl(e.KeyChar) AndAlso e.KeyChar <> " "c Then
                StartEdit(nRow, nCol, e.KeyChar.ToString())
                e.Handled = True
            End If
        End Sub

        ' BeforeEdit runs first, so a ComboList set there picks the editor: a drop-down list of its
        ' "|"-separated items, else a text box. Boolean cells toggle at once.
        Private Sub StartEdit(ByVal r As Integer, ByVal c As Integer, ByVal typed As String)
            If edCtl IsNot Nothing OrElse Not CanEdit(r, c) Then Return
            RaiseEvent BeforeEdit(Me, New RowColEventArgs(r, c))
            If Not CanEdit(r, c) Then Return
            If Cols(c).DataType Is GetType(Boolean) Then
                Dim v As Object = Me(r, c)
                Me(r, c) = Not (v IsNot Nothing AndAlso CBool(v))
                RaiseEvent AfterEdit(Me, New RowColEventArgs(r, c))
                Return
            End If
            MoveTo(r, c)
            edRow = Rows(r) : edCol = Cols(c)
            Dim cur As String = If(Me(r, c) Is Nothing, "", Me(r, c).ToString())
            ' In C1FlexGrid a ComboList starting with "|" gives an editable combo and "..." an
            ' ellipsis button; this stub always shows a fixed drop-down list, so "|a|b" gives an
            ' empty first item before a and b.
            If Not String.IsNullOrEmpty(ComboList) Then
                Dim cb As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Font = Font}
                cb.Items.AddRange(ComboList.Split("|"c))
                cb.SelectedIndex = cb.Items.IndexOf(cur)
                AddHandler cb.SelectionChangeCommitted, Sub() BeginInvokeIfCreated(Sub() EndEdit(True))
                edCtl = cb
            Else
                Dim tb As New TextBox With {.Font = Font, .Text = If(typed, cur)}
                tb.SelectionStart = tb.Text.Length
                edCtl = tb
            End If
            AddHandler edCtl.PreviewKeyDown, Sub(s, e) e.IsInputKey = e.IsInputKey OrElse e.KeyCode = Keys.Tab
            AddHandler edCtl.KeyDown, AddressOf EditorKeyDown
            AddHandler edCtl.Leave, Sub() EndEdit(True)
            edCtl.Bounds = CellBounds(r, c)
            Controls.Add(edCtl)
            edCtl.BringToFront()
            edCtl.Focus()
        End Sub

        Private Sub BeginInvokeIfCreated(ByVal a As Action)
            If IsHandleCreated Then BeginInvoke(a) Else a()
        End Sub

        Private Sub EditorKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            Select Case e.KeyCode
                Case Keys.Enter : EndEdit(True)
                Case Keys.Escape : EndEdit(False)
                Case Keys.Tab
                    EndEdit(True)
                    If KeyActionTab = KeyActionEnum.MoveAcrossOut Then
                        Dim p As Point = NextCell(e.Shift)
                        If p.X >= 0 Then MoveTo(p.Y, p.X) Else Parent?.SelectNextControl(Me, Not e.Shift, True, True, True)
                    Else
                        Parent?.SelectNextControl(Me, Not e.Shift, True, True, True)
                    End If
                Case Else : Return
            End Select
            e.Handled = True
            e.SuppressKeyPress = True
        End Sub

        ' Stores the editor's text (coerced to the column type) and raises AfterEdit; a drop-down
        ' left without a choice keeps the old value.
        Private Sub EndEdit(ByVal commit As Boolean)
            If edCtl Is Nothing Then Return
            Dim ed As Control = edCtl, o As GRow = edRow, c As Column = edCol
            edCtl = Nothing : edRow = Nothing : edCol = Nothing
            Dim cb As ComboBox = TryCast(ed, ComboBox)
            If cb IsNot Nothing AndAlso cb.SelectedIndex < 0 Then commit = False
            Dim txt As String = If(cb IsNot Nothing, CStr(cb.SelectedItem), ed.Text)
            Dim hadFocus As Boolean = ed.ContainsFocus
            ed.Visible = False
            Controls.Remove(ed)
            BeginInvokeIfCreated(Sub() ed.Dispose())
            If hadFocus Then Focus()
            If commit AndAlso o.idx < Rows.Count AndAlso Rows(o.idx) Is o Then
                SetCell(o, c, txt)
                RaiseEvent AfterEdit(Me, New RowColEventArgs(o.idx, c.Index))
            End If
            Invalidate()
        End Sub
#End Region
    End Class
End Namespace
