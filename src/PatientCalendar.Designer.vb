Partial Class PatientCalendar
	Inherits Melralin.Solutions.swfrmStandard.swfrmStandard

    Friend WithEvents C1Calendar1 As C1.Win.C1Schedule.C1Calendar

    Friend WithEvents cbCurrentCaseOnly As Melralin.Solutions.swWindowControls.swCheckBox
	Private components As System.ComponentModel.IContainer

    Friend WithEvents mcPatientVisits As System.Windows.Forms.MonthCalendar

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PatientCalendar))
		Me.mcPatientVisits = New System.Windows.Forms.MonthCalendar
		Me.C1Calendar1 = New C1.Win.C1Schedule.C1Calendar
		Me.cbCurrentCaseOnly = New Melralin.Solutions.swWindowControls.swCheckBox
		Me.pnlStandard.SuspendLayout()
		CType(Me.myDataset, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.C1Calendar1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'pnlStandard
		'
		Me.pnlStandard.Size = New System.Drawing.Size(80, 484)
		'
		'mcPatientVisits
		'
		Me.mcPatientVisits.Location = New System.Drawing.Point(542, 229)
		Me.mcPatientVisits.Name = "mcPatientVisits"
		Me.mcPatientVisits.TabIndex = 2
		Me.mcPatientVisits.Visible = False
		'
		'C1Calendar1
		'
		Me.C1Calendar1.BoldedDates = New System.DateTime(-1) {}
		Me.C1Calendar1.CalendarDimensions = 6
		Me.C1Calendar1.CalendarInfo.CultureInfo = New System.Globalization.CultureInfo("en-US")
		Me.C1Calendar1.CalendarInfo.DateFormatString = "M/d/yyyy"
		Me.C1Calendar1.CalendarInfo.EndDayTime = System.TimeSpan.Parse("19:00:00")
		Me.C1Calendar1.CalendarInfo.StartDayTime = System.TimeSpan.Parse("07:00:00")
		Me.C1Calendar1.CalendarInfo.TimeScale = System.TimeSpan.Parse("00:30:00")
		Me.C1Calendar1.CalendarInfo.WeekStart = System.DayOfWeek.Sunday
		Me.C1Calendar1.CalendarInfo.WorkDays.AddRange(New System.DayOfWeek() {System.DayOfWeek.Monday, System.DayOfWeek.Tuesday, System.DayOfWeek.Wednesday, System.DayOfWeek.Thursday, System.DayOfWeek.Friday})
		Me.C1Calendar1.Location = New System.Drawing.Point(86, 39)
		Me.C1Calendar1.Name = "C1Calendar1"
		Me.C1Calendar1.ShowWeekNumbers = False
		Me.C1Calendar1.Size = New System.Drawing.Size(724, 440)
		Me.C1Calendar1.TabIndex = 6
		Me.C1Calendar1.Theme.XmlDefinition = resources.GetString("resource.XmlDefinition")
		Me.C1Calendar1.VisualStyle = CType(0, C1.Win.C1Schedule.UI.VisualStyle)
		'
		'cbCurrentCaseOnly
		'
		Me.cbCurrentCaseOnly.BackColor = System.Drawing.Color.Transparent
		Me.cbCurrentCaseOnly.Location = New System.Drawing.Point(86, 8)
		Me.cbCurrentCaseOnly.Name = "cbCurrentCaseOnly"
		Me.cbCurrentCaseOnly.Size = New System.Drawing.Size(186, 24)
		Me.cbCurrentCaseOnly.TabIndex = 13
		Me.cbCurrentCaseOnly.Text = "Selected Case Only"
		Me.cbCurrentCaseOnly.UseVisualStyleBackColor = False
		Me.cbCurrentCaseOnly.ZCheckedColor = 0
		Me.cbCurrentCaseOnly.ZColumnName = ""
		Me.cbCurrentCaseOnly.ZControlId = CType(0, Long)
		Me.cbCurrentCaseOnly.ZDatabaseValue = Nothing
		Me.cbCurrentCaseOnly.ZIsKey = False
		Me.cbCurrentCaseOnly.ZSaveValue = "Y"
		Me.cbCurrentCaseOnly.ZTableName = Nothing
		'
		'PatientCalendar
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(7, 17)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(822, 484)
		Me.Controls.Add(Me.cbCurrentCaseOnly)
		Me.Controls.Add(Me.C1Calendar1)
		Me.Controls.Add(Me.mcPatientVisits)
		Me.Name = "PatientCalendar"
		Me.Text = "Patient Visit Calendar"
		Me.Controls.SetChildIndex(Me.mcPatientVisits, 0)
		Me.Controls.SetChildIndex(Me.C1Calendar1, 0)
		Me.Controls.SetChildIndex(Me.pnlStandard, 0)
		Me.Controls.SetChildIndex(Me.cbCurrentCaseOnly, 0)
		Me.pnlStandard.ResumeLayout(False)
		CType(Me.myDataset, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.C1Calendar1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
End Class
