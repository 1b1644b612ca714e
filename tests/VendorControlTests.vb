' The vendor-control replacements (stubs/C1) at work in the program's own forms: grids filled and read
' back by the forms' code, in-grid edits raising the forms' BeforeEdit/AfterEdit handlers, currency
' totals, and calendar days coloured through BeforeDayFormat. Input goes through the controls' own
' key handlers; rows use ids 96001-96099.
Imports System.Drawing
Imports C1.Win.C1FlexGrid
Imports melralin.solutions.chirowrite.patient
Imports melralin.solutions.globals.swglobals

Public Class VendorControlTests

    Private Shared Sub AddPatient(ByVal nId As Integer)
        Exec("insert into patient (patient_id, first_name, last_name) values (@p0, @p1, @p2)", nId, "Grid", "Tester")
        Exec("insert into cases (case_id, patient_id, case_description) values (@p0, @p1, @p2)", nId, nId, "Vendor control case")
    End Sub

    ' Calls a control's own protected input handler (OnKeyDown ...), as a key press would.
    Private Shared Sub Press(ByVal ctl As Control, ByVal key As Keys)
        ' Invoke reaches the protected handler through reflection. DoEvents then lets any messages
        ' it queued run before the assertions.
        Invoke(ctl, "OnKeyDown", New KeyEventArgs(key))
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub ViewAppointments_ListsThePatientsAppointmentsAndTicksRows()
        TestDatabase.Connect()
        AddPatient(96001)
        Exec("insert into visit_type (visit_type_id, description) values (@p0, @p1)", 96001, "Adjustment")
        Exec("insert into providers (provider_id, first_name, last_name) values (@p0, @p1, @p2)", 96001, "Ann", "Lee")
        Exec("insert into service_type (service_type_id, description) values (@p0, @p1)", 96001, "Chiropractic")
        Exec("insert into appointment_status (status_id, description) values (@p0, @p1)", 96001, "Completed")
        Dim dtStart As DateTime = Today.AddDays(2).AddHours(9)
        Dim sInsert As String = "insert into appointments (appointment_id, patient_id, case_id, start_dt, end_dt, body, visit_type_id, provider_id, status_id, service_type_id) values (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9)"
        ' The later appointment, with no status, is inserted first. The order of rows in the grid
        ' therefore cannot come from insertion order.
        Exec(sInsert, 96002, 96001, 96001, dtStart.AddDays(1), dtStart.AddDays(1).AddMinutes(30), "second", 96001, 96001, Nothing, 96001)
        Exec(sInsert, 96001, 96001, 96001, dtStart, dtStart.AddMinutes(30), "first", 96001, 96001, 96001, 96001)

        Using frm As Form = Show(New ViewAppointments(96001))
            Dim fg As C1FlexGrid = Ctl(Of C1FlexGrid)(frm, "fgAppointmentList")
            ' The header row plus the two appointments.
            Assert.Equal(3, fg.Rows.Count)
            Assert.Equal(96001, CInt(fg(1, 0)))
            Assert.Equal(96002, CInt(fg(2, 0)))
            Assert.Equal("Adjustment", fg(1, 3))
            Assert.Equal("Ann Lee", fg(1, 4))
            Assert.Equal(96001, CInt(fg(1, "providerid")))
            ' The row style carries the status description. The appointment with no status gets no
            ' style.
            Assert.Equal("Completed", fg.Rows(1).Style.Name)
            Assert.Null(fg.Rows(2).Style)

            ' Space on the check-box cell ticks that row only; the form's "select all" then ticks every row.
            fg.Select(2, fg.Cols("cb").Index)
            Press(fg, Keys.Space)
            Assert.Equal(True, fg(2, "cb"))
            Assert.NotEqual(True, fg(1, "cb"))
            Dim cbSelectAll As Object = Ctl(Of Control)(frm, "cbSelectAll")
            ' Late-bound through Object, so this sets the check box's Checked property as a user's
            ' click would change it.
            cbSelectAll.Checked = True
            Assert.Equal(True, fg(1, "cb"))
            Assert.Equal(True, fg(2, "cb"))
        End Using
    End Sub

    <Fact>
    Public Sub DXPointing_PointerPickedFromTheGridListIsHandedBack()
        TestDatabase.Connect()
        Exec("insert into diagnostic_codes (diagnostic_id, code, description, is_icd10) values (@p0, @p1, @p2, @p3)", 96011, "M54.5", "Low back pain", "Y")
        Exec("insert into diagnostic_codes (diagnostic_id, code, description, is_icd10) values (@p0, @p1, @p2, @p3)", 96012, "M54.2", "Cervicalgia", "Y")
        Exec("insert into phys_exam_diagnosis (visit_id, diagnostic_id, sequence_no) values (@p0, @p1, @p2)", 96011, 96011, 1)
        Exec("insert into phys_exam_diagnosis (visit_id, diagnostic_id, sequence_no) values (@p0, @p1, @p2)", 96011, 96012, 2)
        ' One procedure charge pointing only at the first diagnosis; ICD2 to ICD4 are 0.
        Dim charge As New structChargeDiagPointing
        charge.CptCodeId = 96011
        charge.Code = "98940"
        charge.AltCode = ""
        charge.Description = "Spinal manipulation"
        charge.ItemCount = "1"
        charge.Type = "P"
        charge.ICD1 = 96011
        charge.ICD2 = 0
        charge.ICD3 = 0
        charge.ICD4 = 0
        Dim charges As New ArrayList From {charge}
        Dim handedBack As ArrayList = Nothing

        Dim dx As New DXPointing(1, 96011, Today, charges)
        ' Captures the list the form hands back, so it can be checked after SaveComplete.
        AddHandler dx.DiagnosisPointing, Sub(list As ArrayList, bUpdate As Boolean) handedBack = list
        Using frm As Form = Show(dx)
            Dim fg As C1FlexGrid = Ctl(Of C1FlexGrid)(frm, "fgSelected")
            ' The header row plus the single charge.
            Assert.Equal(2, fg.Rows.Count)
            Assert.Equal("M54.5 - Low back pain", fg(1, 5))
            ' Empty because ICD2 is 0.
            Assert.Null(fg(1, 6))

            ' F2 opens the editor; the form's BeforeEdit turns it into a list of the visit's diagnoses.
            fg.Select(1, 6)
            Press(fg, Keys.F2)
            ' Single requires that exactly one combo box editor is open inside the grid.
            Dim ed As ComboBox = fg.Controls.OfType(Of ComboBox)().Single()
            Assert.Contains(Of Object)("M54.2 - Cervicalgia", ed.Items.Cast(Of Object)())
            ed.SelectedItem = "M54.2 - Cervicalgia"
            Press(ed, Keys.Enter)
            ' Enter commits the pick, and the editor leaves the grid.
            Assert.Empty(fg.Controls.OfType(Of ComboBox)())
            Assert.Equal("M54.2 - Cervicalgia", fg(1, 6))
            ' Column 10 holds the picked diagnosis's id: 96012, the Cervicalgia row.
            Assert.Equal(96012, CInt(fg(1, 10)))

            dx.SaveComplete()
            ' The single charge comes back with its first pointer kept and its second now pointing
            ' at the diagnosis picked in the grid.
            Assert.Equal(1, handedBack.Count)
            Assert.Equal(96011, CInt(handedBack(0).ICD1))
            Assert.Equal(96012, CInt(handedBack(0).ICD2))
        End Using
    End Sub

    <Fact>
    Public Sub ReturnWindow_TickingALineTotalsTheReturn()
        TestDatabase.Connect()
        AddPatient(96021)
        Exec("insert into cpt_codes (cpt_code_id, cpt_code, description, taxable, quantity, purchase_price) values (@p0, @p1, @p2, @p3, @p4, @p5)", 96021, "SUP1", "Lumbar support", "N", 1, 0D)
        Exec("insert into patient_payment (payment_id, patient_id, case_id, office_id, payment_dt, tax_rate) values (@p0, @p1, @p2, @p3, @p4, @p5)", 96021, 96021, 96021, 1, Today, 0D)
        ' A charge of 2 units at 20 each, totalling 40.
        Exec("insert into patient_payment_detail (payment_id, cpt_code_id, units, amt, total_amt) values (@p0, @p1, @p2, @p3, @p4)", 96021, 96021, 2, 20D, 40D)
        ' Set to this patient before the window is built.
        gnCurrentPatientId = 96021

        Using frm As Form = Show(New ReturnWindow(96021))
            Dim fg As C1FlexGrid = Ctl(Of C1FlexGrid)(frm, "fgBilledCodes")
            Dim txtSubTotal As C1.Win.C1Input.C1NumericEdit = Ctl(Of C1.Win.C1Input.C1NumericEdit)(frm, "txtSubTotal")
            Dim txtOutstanding As C1.Win.C1Input.C1NumericEdit = Ctl(Of C1.Win.C1Input.C1NumericEdit)(frm, "txtOutstanding")
            Assert.Equal(2, fg.Rows.Count)
            ' The amount column shows the unit price, 20, not the line total.
            Assert.Equal(20D, CDec(fg(1, "colAmount")))

            ' Ticking the line runs the form's AfterEdit, which totals the marked lines as a refund.
            fg.Select(1, fg.Cols("mark").Index)
            Press(fg, Keys.Space)
            Assert.Equal(True, fg(1, "mark"))
            ' The refund is the ticked line's total, 2 × 20 = 40, as a negative. With taxable 'N'
            ' and a tax rate of 0, nothing is added.
            Assert.Equal(-40D, CDec(txtSubTotal.Value))
            Assert.Equal(-40D, CDec(txtOutstanding.Value))
            Assert.Equal(Color.DarkGreen, txtOutstanding.ForeColor)
        End Using
    End Sub

    <Fact>
    Public Sub PatientCalendar_ColoursVisitNoteAndAppointmentDays()
        TestDatabase.Connect()
        AddPatient(96031)
        ' A visit seven days back, a note fourteen days back and an appointment five days ahead.
        ' That gives one day for each of the three colours.
        Exec("insert into visits (visit_id, patient_id, case_id, visit_date) values (@p0, @p1, @p2, @p3)", 96031, 96031, 96031, Today.AddDays(-7))
        Exec("insert into patient_misc_notes (patient_id, case_id, note_id, note_dt, misc_note) values (@p0, @p1, @p2, @p3, @p4)", 96031, 96031, 96031, Today.AddDays(-14), "note")
        Exec("insert into appointments (appointment_id, patient_id, case_id, start_dt, end_dt) values (@p0, @p1, @p2, @p3, @p4)", 96031, 96031, 96031, Today.AddDays(5).AddHours(10), Today.AddDays(5).AddHours(11))

        Using frm As Form = Show(New PatientCalendar(Nothing, 96031, 96031))
            Dim cal As C1.Win.C1Schedule.C1Calendar = Ctl(Of C1.Win.C1Schedule.C1Calendar)(frm, "C1Calendar1")
            Using bmp As New Bitmap(cal.Width, cal.Height)
                cal.DrawToBitmap(bmp, New Rectangle(0, 0, cal.Width, cal.Height))
                Dim found As New HashSet(Of Integer)
                ' Every second pixel in each direction is sampled. A day fill at least 2 pixels
                ' wide and high is still hit.
                For x As Integer = 0 To bmp.Width - 1 Step 2
                    For y As Integer = 0 To bmp.Height - 1 Step 2
                        found.Add(bmp.GetPixel(x, y).ToArgb())
                    Next
                Next
                ' The match is on exact ARGB, so the day fills must be drawn in these exact
                ' colours.
                Assert.True(found.Contains(Color.Gold.ToArgb()), "visit day not gold")
                Assert.True(found.Contains(Color.LightSalmon.ToArgb()), "note day not salmon")
                Assert.True(found.Contains(Color.LightGreen.ToArgb()), "appointment day not green")
            End Using
        End Using
    End Sub
End Class
