' Stand-in for the ComponentOne multi-month calendar (C1.Win.C1Schedule.C1Calendar), which no package
' registry serves: an owner-drawn control showing CalendarDimensions months, raising BeforeDayFormat for
' every day it paints and filling the day with the BackColor the handler sets. Bolded and selected
' dates are drawn bold and framed. It opens on the months that end with the month after today, never
' earlier than CalendarInfo.FirstDate's month; the arrows in the titles page a month at a time.
' Theme, VisualStyle, ShowWeekNumbers and the day-time settings are kept only.
Imports System.ComponentModel
Imports System.Globalization

Namespace C1.Win.C1Schedule.UI
    Public Enum VisualStyle
        Standard = 0
    End Enum
End Namespace

Namespace C1.Win.C1Schedule

    Public Class DayStyle
        Public Property BackColor As Color
    End Class

    Public Class BeforeDayFormatEventArgs
        Inherits EventArgs
        Public ReadOnly Property [Date] As DateTime
        Public ReadOnly Property Style As New DayStyle
        Public Sub New(ByVal day As DateTime)
            [Date] = day
        End Sub
    End Class

    Public Class CalendarInfo
        Public Property CultureInfo As CultureInfo = CultureInfo.CurrentCulture
        Public Property DateFormatString As String
        Public Property StartDayTime As TimeSpan
        Public Property EndDayTime As TimeSpan
        Public Property TimeScale As TimeSpan
        Public Property WeekStart As DayOfWeek
        Public ReadOnly Property WorkDays As New List(Of DayOfWeek)
        Public Property FirstDate As DateTime
        Public Property LastDate As DateTime
    End Class

    Public Class CalendarTheme
        Public Property XmlDefinition As String
    End Class

    Public Class C1Calendar
        Inherits Control
        Implements ISupportInitialize

        Public Event BeforeDayFormat As EventHandler(Of BeforeDayFormatEventArgs)

        Public ReadOnly Property CalendarInfo As New CalendarInfo
        Public ReadOnly Property Theme As New CalendarTheme
        Public Property VisualStyle As UI.VisualStyle
        Public Property ShowWeekNumbers As Boolean

        Private nMonths As Integer = 1, dtView As DateTime, dtBold() As DateTime = {}, dtSelected() As DateTime = {}

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            BackColor = SystemColors.Window
        End Sub

        Public Property CalendarDimensions As Integer
            Get
                Return nMonths
            End Get
            Set(ByVal value As Integer)
                nMonths = Math.Max(1, value) : Invalidate()
            End Set
        End Property

        Public Property BoldedDates As DateTime()
            Get
                Return dtBold
            End Get
            Set(ByVal value As DateTime())
                dtBold = If(value, New DateTime() {}) : Invalidate()
            End Set
        End Property

        Public Property SelectedDates As DateTime()
            Get
                Return dtSelected
            End Get
            Set(ByVal value As DateTime())
                dtSelected = If(value, New DateTime() {}) : Invalidate()
            End Set
        End Property

        Private Function FirstMonth() As DateTime
            Dim t As DateTime = DateTime.Today, m As DateTime = dtView
            If m = DateTime.MinValue Then m = New DateTime(t.Year, t.Month, 1).AddMonths(If(nMonths > 1, 2 - nMonths, 0))
            Dim f As DateTime = CalendarInfo.FirstDate
            If f > DateTime.MinValue AndAlso m < New DateTime(f.Year, f.Month, 1) Then m = New DateTime(f.Year, f.Month, 1)
            Return m
        End Function

        ' Columns and rows of months that give the largest day cells.
        Private Function Grid() As Size
            Dim best As New Size(1, nMonths), score As Single = 0
            For c As Integer = 1 To nMonths
                Dim r As Integer = (nMonths + c - 1) \ c
                Dim s As Single = Math.Min(ClientSize.Width / (c * 7.0F), ClientSize.Height / (r * 8.0F))
                If s > score Then score = s : best = New Size(c, r)
            Next
            Return best
        End Function

        Private Function MonthBox(ByVal i As Integer, ByVal g As Size) As Rectangle
            Dim w As Integer = ClientSize.Width \ g.Width, h As Integer = ClientSize.Height \ g.Height
            Return New Rectangle((i Mod g.Width) * w, (i \ g.Width) * h, w, h)
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim gr As Graphics = e.Graphics, g As Size = Grid(), ci As CultureInfo = CalendarInfo.CultureInfo
            gr.Clear(BackColor)
            Using bold As New Font(Font, FontStyle.Bold), sf As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                For i As Integer = 0 To nMonths - 1
                    Dim box As Rectangle = MonthBox(i, g), m As DateTime = FirstMonth().AddMonths(i)
                    Dim cw As Integer = box.Width \ 7, ch As Integer = box.Height \ 8
                    Dim title As New Rectangle(box.X + 2, box.Y + 2, box.Width - 4, ch - 2)
                    gr.FillRectangle(SystemBrushes.Control, title)
                    Dim sTitle As String = m.ToString("MMMM yyyy", ci)
                    If i = 0 Then sTitle = "<   " & sTitle
                    If i = g.Width - 1 OrElse i = nMonths - 1 AndAlso nMonths < g.Width Then sTitle &= "   >"
                    gr.DrawString(sTitle, bold, SystemBrushes.ControlText, title, sf)
                    For k As Integer = 0 To 6
                        Dim dn As String = ci.DateTimeFormat.AbbreviatedDayNames((CInt(CalendarInfo.WeekStart) + k) Mod 7)
                        gr.DrawString(dn, Font, SystemBrushes.GrayText, New Rectangle(box.X + k * cw, box.Y + ch, cw, ch), sf)
                    Next
                    Dim offset As Integer = (CInt(m.DayOfWeek) - CInt(CalendarInfo.WeekStart) + 7) Mod 7
                    For d As Integer = 0 To DateTime.DaysInMonth(m.Year, m.Month) - 1
                        Dim day As DateTime = m.AddDays(d), k As Integer = offset + d
                        Dim rc As New Rectangle(box.X + (k Mod 7) * cw + 1, box.Y + (k \ 7 + 2) * ch + 1, cw - 2, ch - 2)
                        Dim args As New BeforeDayFormatEventArgs(day)
                        RaiseEvent BeforeDayFormat(Me, args)
                        If Not args.Style.BackColor.IsEmpty Then
                            Using b As New SolidBrush(args.Style.BackColor)
                                gr.FillRectangle(b, rc)
                            End Using
                        End If
                        Dim isWork As Boolean = CalendarInfo.WorkDays.Count = 0 OrElse CalendarInfo.WorkDays.Contains(day.DayOfWeek)
                        gr.DrawString((d + 1).ToString(), If(Array.Exists(dtBold, Function(x) x.Date = day), bold, Font),
                                      If(isWork, SystemBrushes.WindowText, SystemBrushes.GrayText), rc, sf)
                        If Array.Exists(dtSelected, Function(x) x.Date = day) Then gr.DrawRectangle(SystemPens.Highlight, rc)
                        If day = DateTime.Today Then gr.DrawRectangle(Pens.Red, rc)
                    Next
                Next
            End Using
            MyBase.OnPaint(e)
        End Sub

        ' The title arrows page one month back (first title) or forward (last title of the top row).
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            Dim g As Size = Grid(), first As Rectangle = MonthBox(0, g), last As Rectangle = MonthBox(Math.Min(g.Width, nMonths) - 1, g)
            Dim th As Integer = first.Height \ 8
            If e.Y < first.Y + th Then
                If first.Contains(e.Location) AndAlso e.X < first.X + first.Width \ 4 Then
                    dtView = FirstMonth().AddMonths(-1)
                ElseIf last.Contains(e.Location) AndAlso e.X > last.Right - last.Width \ 4 Then
                    dtView = FirstMonth().AddMonths(1)
                End If
                Invalidate()
            End If
            MyBase.OnMouseDown(e)
        End Sub

        ''' <summary>
        ''' Empty in this stub, so nothing is held back between BeginInit and EndInit: each property
        ''' the designer sets in between invalidates at once.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
