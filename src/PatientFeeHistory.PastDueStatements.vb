' Builds past-due reports for the current patient and handles the menu actions that start them.
' CreatePastDueStatement fills a temporary flex grid with one row per patient record (name, days
' overdue, balance, phone) and hands that grid to a ReportViewer. CreatePastDueStatements instead
' hands over a list holding the current patient and case, plus the earliest and latest payment
' dates found in the fee history grid. Menu items and a picture-box click route to these methods;
' another menu item deletes a payment distribution row, and CheckModifyUnits overrides a unit
' count for memberships that count by units.
Imports C1.Win.C1FlexGrid
Imports SchedulerShared
Imports SchedulerShared.ReportViewer
Imports System.Data.SqlClient
Imports melralin.solutions.swdbhelper.dbHelper
Imports melralin.solutions.globals
Imports melralin.solutions.globals.swglobals
Imports ComplaintsBuilder.CliniCase
Imports ComplaintsBuilder
Imports Vintasoft.Twain
Imports melralin.solutions.twaincapture


Partial Class PatientFeeHistory
	Inherits Melralin.Solutions.swfrmStandard.swfrmStandard


#Region "Methods"
	Private Sub CreatePastDueStatement()

		Dim oTempGrid As New C1FlexGrid
		Dim oReportViewer As ReportViewer
		Dim PastDueDt As String = Nothing
		Dim Balance As Decimal = Nothing
		Dim sSql As String
		Dim drSql As SqlDataReader
		Dim dRow As Row
		Dim iDays As Integer
		Dim oStatus As New StatusMessage
		oStatus.StartPosition = FormStartPosition.CenterScreen
		oStatus.Show()

		' Adding a row and then removing everything from index 1 onward leaves only row 0, so
		' patient rows added below start at index 1.
		oTempGrid.Rows.Add()
		oTempGrid.Rows.RemoveRange(1, oTempGrid.Rows.Count - 1)

		' Balance and PastDueDt come back by reference; days overdue is today minus that date, so
		' a past-due date 30 days ago gives 30.
		CalculateCurrentBalance(_PatientId, Balance, PastDueDt)
		iDays = Today.Subtract(CDate(PastDueDt)).Days


		''''''''''''''''''''''''''''''''''''''
		'''' Create past due statements ''''
		''''''''''''''''''''''''''''''''''''

		sSql = "select a.first_name, a.last_name, a.phone_1, a.title from patient a where a.patient_id = " & _PatientId.ToString

		drSql = ExecuteReader(gDBConnection2, CommandType.Text, sSql)

		Do While drSql.Read
			CalculateCurrentBalance(_PatientId, Balance, PastDueDt)

			dRow = oTempGrid.Rows.Add
			' Columns are filled by position, so this order is the layout of the grid handed to
			' the viewer.
			dRow(0) = _PatientId
			dRow(1) = True
			dRow(2) = sNullToEmpty(drSql("first_name")) & " " & sNullToEmpty(drSql("last_name"))
			dRow(3) = iDays
			dRow(4) = Balance
			dRow(5) = PastDueDt
			dRow(6) = sNullToEmpty(drSql("phone_1"))
			dRow(7) = sNullToEmpty(drSql("first_name"))
			dRow(8) = sNullToEmpty(drSql("last_name"))
			dRow(9) = sNullToEmpty(drSql("title"))

		Loop
		drSql.Close()


		' The grid goes in as the eighth argument and today's short date as the date argument.
		oReportViewer = New ReportViewer(ReportType.sm_PastDueStatements, 0, 0, 0, _
											 Today.ToShortDateString, Nothing, 0, oTempGrid, Nothing, 0, 0, 0, 0, 0, 0, Nothing, Nothing)

		CenterWindowInTab(oReportViewer)
		oReportViewer.Show()

		oStatus.Close()

	End Sub

	Private Sub CreatePastDueStatements()
		Dim oReport As ReportViewer
		Dim dRow As Row
		Dim sLowDate As String
		Dim sHighDate As String
		Dim dEndDate As DateTime
		Dim dLowDate As DateTime
		Dim bLowSet As Boolean
		Dim oStatus As StatusMessage
		Dim drSql As SqlDataReader
		Dim sSql As String
		Dim oDates As ArrayList = New ArrayList()
		Dim tStruct As PatientCaseStruct

        ' A case must be selected because _CaseId is placed in the patient list sent to the
        ' report.
        If (cmbCases.Text = "") Then
            MessageBox.Show("Please select a case before creating past due statements.")
            Exit Sub
        End If

        ' build the array list of patients, just one here.
        tStruct = New PatientCaseStruct
        tStruct.PatientId = _PatientId
        tStruct.CaseId = _CaseId
        oDates.Add(tStruct)

        ' put up the status window
		oStatus = New StatusMessage
		oStatus.StartPosition = FormStartPosition.CenterScreen
		oStatus.Show()

		' determine the highest and lowest payment dates
		dLowDate = New DateTime
		dEndDate = New DateTime

		' Row 0 is skipped, as are empty dates and dates in year 1900 or earlier. bLowSet lets the
		' first valid date seed the low value even though dLowDate starts at DateTime.MinValue.
		' For example, dates 3/1 and 1/15 give low 1/15 and high 3/1. With no valid dates, both
		' stay at MinValue.
		For Each dRow In fgFeeHistory.Rows
			If dRow.Index = 0 Then
				'do nothing.
			Else
				If dRow("paymentDt") Is Nothing Then
				Else
					If CType(dRow("paymentDt"), Date).Year > 1900 Then
						If CDate(dRow("paymentDt")) < dLowDate Or bLowSet = False Then
							dLowDate = CDate(dRow("paymentDt"))
							bLowSet = True
						End If

						If CDate(dRow("paymentDt")) > dEndDate Then
							dEndDate = CDate(dRow("paymentDt"))
						End If
					End If
				End If
			End If
		Next

		sLowDate = dLowDate.ToShortDateString
		sHighDate = dEndDate.ToShortDateString

		' dEndDate is reused only after sHighDate has captured its value. Today's date is then
		' stored in the shared gTempString1.
		dEndDate = Today
		gTempString1 = dEndDate.ToShortDateString

		'this sends the information to the report
		oReport = New ReportViewer(ReportType.sm_PastDueStatements_2, 0, 0, 0,
									 sLowDate, sHighDate, 0, Nothing, Nothing, 0, 0, 0, 0, 0, 0, oDates, Nothing)


		oReport.ShowEmailButton(True)
		CenterWindowInTab(oReport)
		oReport.Show()
		oStatus.Close()


	End Sub


	Private Sub miCreatePastDueNotice_Click(sender As Object, e As EventArgs) Handles miCreatePastDueNotice.Click
		CreatePastDueNotices()
	End Sub

	Private Sub miCreatePastDueStatement_Click(sender As Object, e As EventArgs) Handles miCreatePastDueStatement.Click
		CreatePastDueStatements()
	End Sub

	Private Sub pbCreatePastDueStatment_MouseClick(sender As Object, e As MouseEventArgs) Handles pbCreatePastDueStatment.MouseClick
		If e.Button = Windows.Forms.MouseButtons.Left Then
			' A left click opens ContextMenu2 at the click point; other buttons do nothing.
			Me.ContextMenu2.Show(pbCreatePastDueStatment, e.Location)
		End If
	End Sub

	Private Sub miDeleteAdjustment_Click(sender As Object, e As EventArgs) Handles miDeleteAdjustment.Click

		Dim sSql As String

        If MessageBox.Show("WARNING!  WARNING!  To be used under direction from technical support." & Chr(13) & Chr(10) & _
		  "Are you sure you wish to delete this EXTRA ERROR ADJUSTMENT?","Delete Validation",MessageBoxButtons.YesNo,MessageBoxIcon.Question) = DialogResult.Yes Then 'Yes was selected
            ' Only after Yes, this deletes the distribution row whose id is in the selected grid
            ' row's Payment_Id column.
            sSql = "Delete from insurance_payment_distribution where insurance_payment_distrib_id = " & fgFeeHistory(fgFeeHistory.Row, "Payment_Id").ToString
            ExecuteNonQuery(gDBConnection1, CommandType.Text, sSql)
        End If


	End Sub


	''' <summary>
	''' Units is set to TransUnits only when the joined membership's count_by_units is "Y".
	''' Otherwise, including when no row matches, the caller's value is kept.
	''' </summary>
	Private Sub CheckModifyUnits(PatientMembershipId As Integer, TransUnits As Integer, ByRef Units As Integer) 

		Dim CountByUnits As Object
		Dim Reader As SqlDataReader
		Dim sSql As String

		sSql = "select count_by_units from patient_membership a, membership b "
		sSql &= " where a.patient_id = " & _PatientId.ToString
		sSql &= " and patient_membership_id = " & PatientMembershipId.ToString
		sSql &= " and a.membership_id = b.membership_id "

		Reader = ExecuteReader(gDBConnection2, CommandType.Text, sSql)

		If Reader.Read Then
			CountByUnits = sNullToEmpty(Reader("count_by_units"))
		End If
		Reader.Close()

		If CountByUnits = "Y" Then
			Units = TransUnits
		End If


	End Sub

#End Region

#Region "Fields"

	''' <summary>
	''' Holds one case's insurance id, pay type, and the insurer and patient percentage shares.
	''' </summary>
	Private Structure CaseInsInfo
		Public CaseId As Integer
		Public InsuranceId As Integer
		Public PayType As String
		Public InsPercent As Decimal
		Public PatPercent As Decimal
	End Structure

#End Region


End Class
