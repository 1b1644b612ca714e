Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports melralin.solutions.globals
Imports melralin.solutions.swdbhelper

Namespace Global.SchedulerShared

    ''' <summary>
    ''' One statement is built per element of aList1 in the sm_PastDueStatements_2 report; the For
    ''' Each there casts every element to this structure.
    ''' </summary>
    Public Structure PatientCaseStruct
        Public PatientId As Integer
        Public CaseId As Integer
    End Structure

    ''' <summary>
    ''' The report window: the report laid out as lines of text, shown, printed or previewed through a
    ''' PrintDocument, and e-mailed where asked. Receipts and statements are read from the database;
    ''' the other reports lay out the grids they are handed.
    ''' </summary>
    Public Class ReportViewer
        Inherits Form

        ''' <summary>
        ''' The member order is the index into the Choose title list of the full constructor, so a
        ''' member added here needs its title at the same position there.
        ''' </summary>
        Public Enum ReportType
            Receipt
            FeeHistoryPatientDetail
            sm_PastDueStatements
            sm_PastDueStatements_2
            ViewAppts
        End Enum

        ''' <summary>
        ''' Every layout method appends here. ShowLines turns the list into the screen text and
        ''' PrintPage draws it, with PAGE_BREAK entries marking the page ends.
        ''' </summary>
        Private ReadOnly aLines As New List(Of String)
        Private ReadOnly txtReport As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .WordWrap = False, .Dock = DockStyle.Fill, .Font = New Font(FontFamily.GenericMonospace, 9)}
        Private WithEvents pbPrint As New Button With {.Text = "Print", .Dock = DockStyle.Left}
        Private WithEvents pbPreview As New Button With {.Text = "Preview", .Dock = DockStyle.Left}
        Private WithEvents pbEmail As New Button With {.Text = "E-mail", .Dock = DockStyle.Left, .Visible = False}
        Private WithEvents pbClose As New Button With {.Text = "Close", .Dock = DockStyle.Right}
        Private WithEvents pdReport As New PrintDocument
        ''' <summary>
        ''' Holds the index of the next line to print. It is carried from one PrintPage call to the
        ''' next and reset to 0 by BeginPrint.
        ''' </summary>
        Private nPrintLine As Integer
        ''' <summary>
        ''' Stays empty unless the e-mail receipt constructor sets it; it becomes the mailto
        ''' address.
        ''' </summary>
        Private sEmailAddress As String = ""
        ''' <summary>
        ''' A whole entry of aLines equal to this form feed is a page marker. It is shown as a rule
        ''' of dashes on screen and ends the page when printed.
        ''' </summary>
        Private Const PAGE_BREAK As String = vbFormFeed

        ''' <summary>
        ''' Shared by every public constructor, which then fills aLines and calls ShowLines. The
        ''' fill-docked text box is added before the top-docked panel, so the panel takes its strip
        ''' first and the text fills what is left.
        ''' </summary>
        Private Sub New(ByVal sTitle As String)
            Dim pnlButtons As New Panel With {.Dock = DockStyle.Top, .Height = 30}
            pnlButtons.Controls.AddRange(New Control() {pbClose, pbEmail, pbPreview, pbPrint})
            Controls.Add(txtReport)
            Controls.Add(pnlButtons)
            Text = sTitle
            Size = New Size(760, 600)
        End Sub

        ''' <summary>The receipt of a payment.</summary>
        Public Sub New(ByVal nPaymentId As Integer)
            Me.New(nPaymentId, False)
        End Sub

        ''' <summary>The receipt of a payment; with bPaymentOnly only its payment lines.</summary>
        Public Sub New(ByVal nPaymentId As Integer, ByVal bPaymentOnly As Boolean)
            Me.New("Receipt")
            AddReceipt(nPaymentId, bPaymentOnly)
            ShowLines()
        End Sub

        ''' <summary>The receipt of a payment, to be e-mailed to the patient.</summary>
        Public Sub New(ByVal nPaymentId As Integer, ByVal sEmail As String, ByVal sPatientName As String, ByVal bEmail As Boolean)
            ' The e-mail button stays hidden unless bEmail is True.
            Me.New(nPaymentId, False)
            Text = "Receipt - " & sPatientName
            sEmailAddress = sEmail
            ShowEmailButton(bEmail)
        End Sub

        ''' <summary>Every receipt of the patient from sBeginDate to sEndDate (all when empty).</summary>
        Public Sub New(ByVal nPatientId As Integer, ByVal sBeginDate As String, ByVal sEndDate As String)
            Me.New("Receipts")
            ' DateFilter appends its date parameters to this list while the SQL text is built.
            ' Arguments are evaluated left to right, so prms.ToArray already holds them when it
            ' runs. Reversed payments are left out.
            Dim prms As New List(Of SqlParameter) From {Prm("@patient_id", nPatientId)}
            For Each aRow As Object() In ReadRows(gDBConnection1, "SELECT payment_id FROM patient_payment WHERE patient_id = @patient_id AND reversed IS NULL" & DateFilter("payment_dt", sBeginDate, sEndDate, prms) &
                                                 " ORDER BY payment_dt, payment_id", prms.ToArray)
                ' A page break is added before every receipt but the first, so each receipt prints
                ' on its own page. With no payments the report is empty.
                If aLines.Count > 0 Then aLines.Add(PAGE_BREAK)
                AddReceipt(CInt(aRow(0)), False)
            Next
            ShowLines()
        End Sub

        Public Sub New(ByVal rt As ReportType, ByVal nPatientId As Integer, ByVal nPaymentId As Integer, ByVal n As Integer, ByVal sBeginDate As String, ByVal sEndDate As String, ByVal nCaseId As Integer,
                       ByVal grid1 As C1.Win.C1FlexGrid.C1FlexGrid, ByVal grid2 As C1.Win.C1FlexGrid.C1FlexGrid, ByVal d1 As Decimal, ByVal d2 As Decimal, ByVal d3 As Decimal)
            ' Forwards with tax rate, taxes and outstanding as 0 and both lists as Nothing, so a
            ' receipt laid out through it shows Taxes and Outstanding as zero.
            Me.New(rt, nPatientId, nPaymentId, n, sBeginDate, sEndDate, nCaseId, grid1, grid2, d1, d2, d3, 0, 0, 0, Nothing, Nothing)
        End Sub

        ''' <summary>
        ''' A report of the given type: the patient and dates, the grids handed in, the totals of a
        ''' receipt or a history; for sm_PastDueStatements_2 one statement per PatientCaseStruct in aList1.
        ''' </summary>
        Public Sub New(ByVal rt As ReportType, ByVal nPatientId As Integer, ByVal nPaymentId As Integer, ByVal n As Integer, ByVal sBeginDate As String, ByVal sEndDate As String, ByVal nCaseId As Integer,
                       ByVal grid1 As C1.Win.C1FlexGrid.C1FlexGrid, ByVal grid2 As C1.Win.C1FlexGrid.C1FlexGrid, ByVal decSubTotal As Decimal, ByVal decPayment As Decimal, ByVal decTotalDue As Decimal,
                       ByVal dTaxRate As Double, ByVal decTaxes As Decimal, ByVal decOutstanding As Decimal, ByVal aList1 As ArrayList, ByVal aList2 As ArrayList)
            ' Choose is 1-based, so rt + 1 picks the title: sm_PastDueStatements_2, value 3, gives
            ' position 4, "Statements".
            Me.New(Choose(rt + 1, "Receipt", "Patient Fee History", "Past Due Statements", "Statements", "Appointments").ToString)
            If rt = ReportType.sm_PastDueStatements_2 Then
                For Each pc As PatientCaseStruct In aList1
                    If aLines.Count > 0 Then aLines.Add(PAGE_BREAK)
                    AddStatement(pc, sBeginDate, sEndDate)
                Next
            Else
                aLines.Add(Text & "    " & Today.ToShortDateString)
                If nPatientId > 0 Then aLines.Add("Patient: " & PatientName(nPatientId))
                ' An end date shows the range. A begin date alone shows one date, except on
                ' past-due notices, which get no date line.
                If sNullToEmpty(sEndDate) <> "" Then
                    aLines.Add("From " & sBeginDate & " to " & sEndDate)
                ElseIf sNullToEmpty(sBeginDate) <> "" And rt <> ReportType.sm_PastDueStatements Then
                    aLines.Add("Date: " & sBeginDate)
                End If
                aLines.Add("")
                ' Past-due notices are built from grid1's rows rather than laid out as a table.
                If rt = ReportType.sm_PastDueStatements Then
                    AddNotices(grid1)
                ElseIf grid1 IsNot Nothing Then
                    AddGrid(grid1)
                End If
                If grid2 IsNot Nothing Then AddGrid(grid2)
                ' The amount arguments are reused per report: a fee history labels decSubTotal as
                ' Total Due, decPayment as Total Paid and decTotalDue as Balance.
                If rt = ReportType.Receipt Then
                    AddTotal("Subtotal", decSubTotal)
                    AddTotal("Taxes", decTaxes)
                    AddTotal("Total Due", decTotalDue)
                    AddTotal("Payment", decPayment)
                    AddTotal("Outstanding", decOutstanding)
                ElseIf rt = ReportType.FeeHistoryPatientDetail Then
                    AddTotal("Total Due", decSubTotal)
                    AddTotal("Total Paid", decPayment)
                    AddTotal("Balance", decTotalDue)
                End If
            End If
            ShowLines()
        End Sub

        Public Sub ShowEmailButton(ByVal bShow As Boolean)
            pbEmail.Visible = bShow
        End Sub

#Region "Layout"
        Private Sub AddReceipt(ByVal nPaymentId As Integer, ByVal bPaymentOnly As Boolean)
            Dim decCharges, decPaid, decBalance As Decimal
            Dim aHead As List(Of Object()) = ReadRows(gDBConnection1, "SELECT patient_id, payment_dt, misc_note, print_note FROM patient_payment WHERE payment_id = @payment_id", Prm("@payment_id", nPaymentId))
            ' An unknown payment id adds nothing.
            If aHead.Count = 0 Then Exit Sub
            aLines.Add("Receipt #" & nPaymentId & "    " & dtNullToEmpty(aHead(0)(1)).ToShortDateString)
            aLines.Add("Patient: " & PatientName(CInt(aHead(0)(0))))
            aLines.Add("")
            For Each aRow As Object() In ReadRows(gDBConnection1, "SELECT b.cpt_code_id, c.cpt_code, ISNULL(c.description, b.description), b.units, ISNULL(b.total_amt, b.amt) FROM patient_payment_detail b " &
                                                 "LEFT OUTER JOIN cpt_codes c ON b.cpt_code_id = c.cpt_code_id WHERE b.payment_id = @payment_id ORDER BY b.detail_id", Prm("@payment_id", nPaymentId))
                Dim decAmt As Decimal = decNullToZero(aRow(4))
                ' A detail with a cpt code id is a charge; one whose id reads as 0 is a payment.
                ' With bPaymentOnly, charges are still summed but neither their lines nor the
                ' Charges total are printed.
                If intNullToEmpty(aRow(0)) <> 0 Then
                    If Not bPaymentOnly Then aLines.Add(Cell(sNullToEmpty(aRow(1)), 10) & Cell(sNullToEmpty(aRow(2)), 40) & Cell(intNullToEmpty(aRow(3)).ToString, 6) & decAmt.ToString("c").PadLeft(12))
                    decCharges += decAmt
                Else
                    aLines.Add(Cell("", 10) & Cell("Payment - " & sNullToEmpty(aRow(2)), 46) & decAmt.ToString("c").PadLeft(12))
                    decPaid += decAmt
                End If
            Next
            aLines.Add("")
            If Not bPaymentOnly Then AddTotal("Charges", decCharges)
            AddTotal("Paid", decPaid)
            ' The balance comes from CalculateCurrentBalance for the patient, not from this
            ' receipt's sums. A positive value is a credit; zero or negative is shown as due,
            ' without its sign, so -45 prints "Account balance due: $45.00".
            CalculateCurrentBalance(CInt(aHead(0)(0)), decBalance)
            AddTotal(If(decBalance > 0, "Account credit", "Account balance due"), Math.Abs(decBalance))
            ' The payment's misc note is printed unless it is empty or print_note is "N".
            If sNullToEmpty(aHead(0)(3)) <> "N" AndAlso sNullToEmpty(aHead(0)(2)) <> "" Then aLines.Add(sNullToEmpty(aHead(0)(2)))
        End Sub

        Private Sub AddStatement(ByVal pc As PatientCaseStruct, ByVal sBeginDate As String, ByVal sEndDate As String)
            Dim decBalance As Decimal
            ' The heading date is gTempString1 when it holds text, otherwise today.
            aLines.Add("Statement    " & If(sNullToEmpty(gTempString1) <> "", gTempString1, Today.ToShortDateString))
            aLines.Add("Patient: " & PatientName(pc.PatientId))
            aLines.Add("")
            Dim prms As New List(Of SqlParameter) From {Prm("@patient_id", pc.PatientId), Prm("@case_id", pc.CaseId)}
            ' Lists only the given case's unreversed payments within the DateFilter range, ordered
            ' by date and then by detail.
            For Each aRow As Object() In ReadRows(gDBConnection1, "SELECT a.payment_dt, b.cpt_code_id, ISNULL(c.description, b.description), ISNULL(b.total_amt, b.amt) FROM patient_payment a INNER JOIN patient_payment_detail b ON a.payment_id = b.payment_id " &
                    "LEFT OUTER JOIN cpt_codes c ON b.cpt_code_id = c.cpt_code_id WHERE a.patient_id = @patient_id AND a.case_id = @case_id AND a.reversed IS NULL" & DateFilter("a.payment_dt", sBeginDate, sEndDate, prms) &
                    " ORDER BY a.payment_dt, b.detail_id", prms.ToArray)
                Dim decAmt As Decimal = decNullToZero(aRow(3))
                ' Payment details are negated and prefixed with "Payment - ". A payment of 50
                ' appears as minus $50.00 in the current culture's currency format, while charges
                ' stay positive. Widths 12, 44 and 12 again make 68.
                aLines.Add(Cell(dtNullToEmpty(aRow(0)).ToShortDateString, 12) & Cell(If(intNullToEmpty(aRow(1)) = 0, "Payment - ", "") & sNullToEmpty(aRow(2)), 44) &
                           If(intNullToEmpty(aRow(1)) = 0, -decAmt, decAmt).ToString("c").PadLeft(12))
            Next
            aLines.Add("")
            CalculateCurrentBalance(pc.PatientId, decBalance)
            ' Uses the same sign rule as receipts: a positive balance is a credit, otherwise the
            ' amount due, printed without a sign.
            AddTotal(If(decBalance > 0, "Credit", "Amount Due"), Math.Abs(decBalance))
        End Sub

        ''' <summary>
        ''' One notice per row of the past-due grid (patient id, selected, name, days, balance, past due
        ''' since, phone, first and last name, title).
        ''' </summary>
        Private Sub AddNotices(ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid)
            ' Row 0 is the grid's header and is skipped; each data row gets its own page. Column 9
            ' is the title, 2 the name, 6 the phone, 5 the past-due date, 3 the days and 4 the
            ' balance.
            For r As Integer = 1 To grid.Rows.Count - 1
                If r > 1 Then aLines.Add(PAGE_BREAK)
                aLines.Add("Past Due Notice    " & Today.ToShortDateString)
                aLines.Add((sNullToEmpty(grid(r, 9)) & " " & sNullToEmpty(grid(r, 2))).Trim & "    " & sNullToEmpty(grid(r, 6)))
                aLines.Add("Your account is past due since " & sNullToEmpty(grid(r, 5)) & " (" & sNullToEmpty(grid(r, 3)) & " days).")
                ' The balance is printed without its sign, so a stored -80 shows as $80.00.
                AddTotal("Balance Due", Math.Abs(decNullToZero(grid(r, 4))))
            Next
        End Sub

        ''' <summary>The grid's visible columns and rows as a text table, the header row first.</summary>
        Private Sub AddGrid(ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid)
            Dim aCols As New List(Of Integer)
            Dim aWidths As New List(Of Integer)
            Dim aTable As New List(Of String())
            ' Hidden columns are left out, and aCols keeps the grid indexes of the shown ones so
            ' captions and cells line up.
            For c As Integer = 0 To grid.Cols.Count - 1
                If grid.Cols(c).Visible Then aCols.Add(c)
            Next
            aTable.Add(aCols.Select(Function(c) sNullToEmpty(grid.Cols(c).Caption)).ToArray)
            For Each oRow As C1.Win.C1FlexGrid.Row In grid.Rows
                ' Row index 0 is skipped because the captions already form the header; hidden rows
                ' are skipped too.
                If oRow.Index > 0 AndAlso oRow.Visible Then aTable.Add(aCols.Select(Function(c) CellText(oRow(c), grid.Cols(c).Format)).ToArray)
            Next
            ' Each width is the longest text in that column, header included, capped at 40. A
            ' column "Amount" with values "12.50" and "1,250.00" gets width 8.
            For i As Integer = 0 To aCols.Count - 1
                Dim n As Integer = i
                aWidths.Add(Math.Min(40, aTable.Max(Function(a) a(n).Length)))
            Next
            For Each aRow As String() In aTable
                ' Numeric text is right-aligned to the width, and other text is cut or padded by
                ' Cell, so "12.50" in that column becomes "   12.50". Trailing padding is trimmed
                ' from each line.
                aLines.Add(String.Join(" ", aRow.Select(Function(s, i) If(IsNumeric(s) AndAlso s <> "", s.PadLeft(aWidths(i)), Cell(s, aWidths(i)))).ToArray).TrimEnd)
            Next
            aLines.Add("")
        End Sub

        Private Shared Function CellText(ByVal oValue As Object, ByVal sFormat As String) As String
            ' Ticked check boxes print as X and unticked ones as blank.
            If TypeOf oValue Is Boolean Then Return If(CBool(oValue), "X", "")
            ' A column's Format applies only to values that can format themselves. Everything else
            ' goes through sNullToEmpty with line breaks turned into spaces, so a cell never
            ' splits a table row.
            If TypeOf oValue Is IFormattable AndAlso sNullToEmpty(sFormat) <> "" Then Return CType(oValue, IFormattable).ToString(sFormat, Nothing)
            Return sNullToEmpty(oValue).Replace(vbCr, " ").Replace(vbLf, " ")
        End Function

        Private Shared Function Cell(ByVal s As String, ByVal nWidth As Integer) As String
            ' Cuts longer text to the width and pads shorter text, so "Visit" at width 3 is "Vis"
            ' and at width 7 is "Visit  ".
            Return If(s.Length > nWidth, s.Substring(0, nWidth), s.PadRight(nWidth))
        End Function

        Private Sub AddTotal(ByVal sLabel As String, ByVal decAmount As Decimal)
            ' The label ends at column 56 and the amount fills 12 more, so totals line up under
            ' the 68-character detail lines.
            aLines.Add((sLabel & ":").PadLeft(56) & decAmount.ToString("c").PadLeft(12))
        End Sub

        Private Shared Function PatientName(ByVal nPatientId As Integer) As String
            Dim aRows As List(Of Object()) = ReadRows(gDBConnection1, "SELECT first_name, last_name FROM patient WHERE patient_id = @patient_id", Prm("@patient_id", nPatientId))
            ' An unknown patient id gives an empty name.
            If aRows.Count = 0 Then Return ""
            Return sNullToEmpty(aRows(0)(0)) & " " & sNullToEmpty(aRows(0)(1))
        End Function

        ' Dates come as text (short dates or yyyy-MM-dd); the end day is included.
        Private Shared Function DateFilter(ByVal sColumn As String, ByVal sBeginDate As String, ByVal sEndDate As String, ByVal prms As List(Of SqlParameter)) As String
            Dim sFilter As String = ""
            ' Text that is not a date, such as an empty string, adds no condition. The end bound
            ' is midnight of the day after sEndDate, compared with a strict less-than, so a
            ' payment at any time on the end day is kept. The parameter names are fixed, so each
            ' prms list takes one filter.
            If IsDate(sBeginDate) Then
                sFilter = " AND " & sColumn & " >= @from_dt"
                prms.Add(Prm("@from_dt", CDate(sBeginDate).Date))
            End If
            If IsDate(sEndDate) Then
                sFilter &= " AND " & sColumn & " < @to_dt"
                prms.Add(Prm("@to_dt", CDate(sEndDate).Date.AddDays(1)))
            End If
            Return sFilter
        End Function

        Private Sub ShowLines()
            ' Page markers become 68 dashes, the width of the layout.
            txtReport.Text = String.Join(vbCrLf, aLines).Replace(PAGE_BREAK, New String("-"c, 68))
        End Sub
#End Region

#Region "Printing and e-mail"
        Private Sub pdReport_BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs) Handles pdReport.BeginPrint
            ' Preview and Print each run the document from the start, so the line index must
            ' return to 0 before each run.
            nPrintLine = 0
        End Sub

        Private Sub pdReport_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles pdReport.PrintPage
            Dim y As Single = e.MarginBounds.Top
            Dim nHeight As Single = txtReport.Font.GetHeight(e.Graphics)
            ' A line is drawn only if it fits fully above the bottom margin. A page marker is
            ' consumed without being drawn and ends the page. With lines A, marker, B: page 1
            ' draws A and stops at index 2, 2 < 3 asks for another page, and page 2 draws B.
            While nPrintLine < aLines.Count AndAlso y + nHeight <= e.MarginBounds.Bottom
                nPrintLine += 1
                If aLines(nPrintLine - 1) = PAGE_BREAK Then Exit While
                e.Graphics.DrawString(aLines(nPrintLine - 1), txtReport.Font, Brushes.Black, e.MarginBounds.Left, y)
                y += nHeight
            End While
            e.HasMorePages = nPrintLine < aLines.Count
        End Sub

        Private Sub pbPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbPrint.Click
            ' A missing or invalid printer shows its message instead of raising.
            Try
                Using dlg As New PrintDialog With {.Document = pdReport}
                    If dlg.ShowDialog(Me) = DialogResult.OK Then pdReport.Print()
                End Using
            Catch ex As InvalidPrinterException
                MessageBox.Show(ex.Message)
            End Try
        End Sub

        Private Sub pbPreview_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbPreview.Click
            Try
                Using dlg As New PrintPreviewDialog With {.Document = pdReport}
                    dlg.ShowDialog(Me)
                End Using
            Catch ex As InvalidPrinterException
                MessageBox.Show(ex.Message)
            End Try
        End Sub

        ''' <summary>Opens the mail program with the report as the message.</summary>
        Private Sub pbEmail_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbEmail.Click
            Try
                ' Mono cannot shell-open a mailto: link, so the desktop's mail handler (xdg-email) is handed it
                Process.Start(New ProcessStartInfo("xdg-email", """mailto:" & sEmailAddress & "?subject=" & Uri.EscapeDataString(Text) & "&body=" & Uri.EscapeDataString(txtReport.Text) & """") With {.UseShellExecute = False})
            Catch ex As System.ComponentModel.Win32Exception
                MessageBox.Show("No mail program is set up on this computer.")
            End Try
        End Sub

        Private Sub pbClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbClose.Click
            Close()
        End Sub
#End Region

    End Class

    ''' <summary>The "please wait" window shown while a long job runs.</summary>
    Public Class StatusMessage
        Inherits Form

        Public Sub New()
            FormBorderStyle = FormBorderStyle.FixedToolWindow
            ShowInTaskbar = False
            ' The window stays above other windows and out of the taskbar while the job runs.
            TopMost = True
            Size = New Size(260, 90)
            Text = "Working"
            Controls.Add(New Label With {.Text = "Please wait...", .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter})
        End Sub

        ' Painted at once: the caller keeps the UI thread busy while this window is up.
        Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Visible Then Refresh()
        End Sub
    End Class

End Namespace
