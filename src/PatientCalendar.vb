' Shows a patient's appointments, visits and miscellaneous notes on a calendar, colouring each day
' by the kind of entry. The constructor either selects dates passed in by the caller or loads them
' through GetVisitDates, which fills the parallel _VisitDates and _VisitType lists and widens
' FirstDate and LastDate to span them. The day-format handler looks up each drawn day through
' IsVisitDate to pick a colour. Toggling the current-case checkbox reloads everything with the
' case filter applied.
Option Explicit On
Option Strict On

Imports Melralin.Solutions.swdbhelper.dbHelper
Imports Melralin.Solutions.globals.swglobals

Partial Public Class PatientCalendar
	Inherits Melralin.Solutions.swfrmStandard.swfrmStandard
    Dim _VisitDates As DateTime()
    ''' <summary>
    ''' Holds the entry kind for the same index in _VisitDates: 1 for a visit, 2 for a note, 3 for
    ''' an appointment. Both lists are filled together, so they keep the same length and order.
    ''' </summary>
    Dim _VisitType As New ArrayList
    Dim _PatientId As Integer
	Dim _CaseId As Integer
    ''' <summary>
    ''' Range shown by the calendar, set as a side effect of GetVisitDates, so it is only meaningful
    ''' after that runs.
    ''' </summary>
    Dim FirstDate As DateTime
    Dim LastDate As DateTime

    Public Sub New(ByVal VisitDates As DateTime(), ByVal PatientId As Integer, ByVal CaseId As Integer)
        MyBase.New()

        Me.InitializeComponent()
		_PatientId = PatientId
		_CaseId = CaseId
        Dim Today(1) As DateTime
        Today(0) = DateTime.Today
        Today(1) = DateTime.Today
        ' Supplied dates are only selected and _VisitDates stays Nothing, so the day-format
        ' handler colours nothing in that case.
        If VisitDates Is Nothing = False Then
            Me.C1Calendar1.SelectedDates = VisitDates
        Else
            _VisitDates = GetVisitDates()
            If Not _VisitDates Is Nothing Then
                If _VisitDates.Length > 0 Then
                    Me.C1Calendar1.CalendarInfo.FirstDate = FirstDate
                    Me.C1Calendar1.CalendarInfo.LastDate = LastDate
                    Me.C1Calendar1.BoldedDates = _VisitDates
                End If
            End If
        End If
    End Sub

#Region " VISIT DATES "

    Private Function GetVisitDates() As DateTime()
        Dim VisitDates As New ArrayList
        Dim iValue As Integer
        Dim dtReader As SqlClient.SqlDataReader
		Dim dtLastDate As System.DateTime
		Dim sSQLString As String
		dtLastDate = Nothing
		' FirstDate starts at the minimum DateTime, so the appointment loop never lowers it.
		' LastDate starts at now and only grows.
		FirstDate = Nothing
		LastDate = Now
		_VisitType.Clear()
		sSQLString = "SELECT DISTINCT start_dt, 1 FROM appointments "
		sSQLString = sSQLString & " WHERE patient_id = " & _PatientId.ToString

		If cbCurrentCaseOnly.Checked Then _
		sSQLString = sSQLString & " AND case_id = " & _CaseId.ToString

        ' Format "u" begins with yyyy-MM-dd, so the first ten characters give tomorrow's date, and
        ' only appointments after its midnight are read.
        sSQLString = sSQLString & " AND start_dt > '" & Now.AddDays(1).ToString("u").Substring(0, 10) & "'" & _
                " ORDER BY start_dt DESC"
        dtReader = ExecuteReader(gDBConnection1, CommandType.Text, sSQLString)
        Do While dtReader.Read
            ' Rows arrive newest first, so appointments on the same day are adjacent. For example,
            ' appointments at nine and at two on one day add that day only once.
            If dtNullToEmpty(dtReader("start_dt")).Date <> dtLastDate.Date Then
                VisitDates.Add(dtNullToEmpty(dtReader("start_dt")).Date)
                _VisitType.Add(3)
            End If
            If dtNullToEmpty(dtReader(0)) > LastDate Then LastDate = dtNullToEmpty(dtReader(0))
            If dtNullToEmpty(dtReader(0)) < FirstDate Then FirstDate = dtNullToEmpty(dtReader(0))
            iValue = iValue + 1
			dtLastDate = dtNullToEmpty(dtReader("start_dt"))
        Loop
        dtReader.Close()
        ' Reset so the start of the range comes from the earliest visit or note, or stays at now
        ' if there are none.
        FirstDate = Now
		sSQLString = "select distinct visit_date, 1 from visits where patient_id = " & _PatientId.ToString

		If cbCurrentCaseOnly.Checked Then _
		sSQLString = sSQLString & " and case_id = " & _CaseId.ToString

		sSQLString = sSQLString & " union all select distinct note_dt, 2 from patient_misc_notes where patient_id = " & _PatientId.ToString

		If cbCurrentCaseOnly.Checked Then _
		sSQLString = sSQLString & " and case_id = " & _CaseId.ToString

		sSQLString = sSQLString & " order by 1 desc"

        dtReader = ExecuteReader(gDBConnection1, CommandType.Text, sSQLString)
		Do While dtReader.Read
			' dtLastDate carries over from the appointment loop, and here it is compared with the
			' time of day included.
			If dtLastDate <> dtNullToEmpty(dtReader("visit_date")) Then
				VisitDates.Add(dtNullToEmpty(dtReader("visit_date")))
				' Column 1 is the constant 1 for visits or 2 for notes, set by each half of the
				' union.
				_VisitType.Add(intNullToEmpty(dtReader(1)))
			End If
			If dtNullToEmpty(dtReader(0)) > LastDate Then LastDate = dtNullToEmpty(dtReader(0))
			If dtNullToEmpty(dtReader(0)) < FirstDate Then FirstDate = dtNullToEmpty(dtReader(0))
			iValue = iValue + 1
			dtLastDate = dtNullToEmpty(dtReader("visit_date"))
		Loop
		dtReader.Close()
		If VisitDates.Count > 0 Then
			Return CType(VisitDates.ToArray(GetType(System.DateTime)), DateTime())
		Else
			' Nothing, rather than an empty array, tells callers there are no entries.
			Return Nothing
		End If
    End Function

    Private Sub C1Calendar1_BeforeDayFormat(ByVal sender As Object, ByVal e As C1.Win.C1Schedule.BeforeDayFormatEventArgs) Handles C1Calendar1.BeforeDayFormat
        If _VisitDates Is Nothing Then
            Exit Sub
        End If
        ' Gold marks visits, salmon marks notes and green marks appointments.
        If IsVisitDate(e.Date) = 1 Then
            e.Style.BackColor = Color.Gold
        ElseIf IsVisitDate(e.Date) = 2 Then
            e.Style.BackColor = Color.LightSalmon
        ElseIf IsVisitDate(e.Date) = 3 Then
            e.Style.BackColor = Color.LightGreen
        End If
    End Sub

    Private Function IsVisitDate(ByVal FormatDay As DateTime) As Integer
        Dim iValue As Integer
        ' Linear scan that returns the kind of the first entry equal to the day, time of day
        ' included. A result of 0 means there is no entry.
        Do While iValue < _VisitDates.GetLength(0)
            If _VisitDates(iValue) = FormatDay Then
                Return CInt(_VisitType(iValue))
            End If
            iValue = iValue + 1
        Loop
        Return 0
    End Function

#End Region

    Private Sub cbCurrentCaseOnly_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbCurrentCaseOnly.CheckedChanged
        _VisitDates = GetVisitDates()
            If Not _VisitDates Is Nothing Then
                Me.C1Calendar1.CalendarInfo.FirstDate = FirstDate
                Me.C1Calendar1.CalendarInfo.LastDate = LastDate
                Me.C1Calendar1.BoldedDates = _VisitDates
            Else
                ' The empty array clears bolding left from the previous filter. The calendar range
                ' is left as it was.
                Me.C1Calendar1.BoldedDates = New DateTime() {}
            End If
    End Sub
End Class
