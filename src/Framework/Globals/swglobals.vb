Imports System.Data.SqlClient
Imports System.IO
Imports System.Xml
Imports melralin.solutions.swdbhelper

Namespace Global.melralin.solutions.globals

    ''' <summary>
    ''' The program's globals: the four connections, the current context, the option flags read from
    ''' the settings rows, and the shared routines the screens call.
    ''' </summary>
    Public Module swglobals

#Region "Globals"
        ''' <summary>
        ''' Every query in this module runs on gDBConnection1, passed directly or through ReadValue,
        ''' so it must be open before LoadOptionFlags, GetKey, AuditInsert or any other database
        ''' routine here is called.
        ''' </summary>
        Public gDBConnection1 As SqlConnection
        Public gDBConnection2 As SqlConnection
        Public gDBConnection3 As SqlConnection
        Public gDBConnection4 As SqlConnection

        ''' <summary>
        ''' The signed-in employee: stamped on every audit_trail row and used by
        ''' GetProviderSignature when provider 0 is asked for.
        ''' </summary>
        Public gnEmployeeId As Integer
        Public gnCurrentPatientId As Integer
        Public gnCurrentCaseId As Integer
        Public gnCurrentVisitId As Integer
        Public gnMiscPatientId As Integer
        ''' <summary>
        ''' The office whose offices row LoadOptionFlags reads for gTimeOffset; it has to be set
        ''' before that call, or the lookup uses office 0.
        ''' </summary>
        Public gSystemOfficeId As Integer
        ''' <summary>
        ''' Passed to dbo.offsetdate for the audit time stamp; it stays 0 until LoadOptionFlags
        ''' finds the office row.
        ''' </summary>
        Public gTimeOffset As Integer
        Public gDefaultChargesCategoryId As Integer
        Public gSystemDebugLevel As Integer
        Public gAppointmentId_copy As Integer
        Public gTempString1 As String
        Public gTempDecimal1 As Decimal
        Public gNickNameRule As String = ""
        Public gPatientPaymentPostingOrder As String = ""
        Public gDefaultPenColor As String = ""
        Public gDefaultHighlighter As String = ""
        Public gOverrideScanDevice As String = ""
        Public gOverrideScanCompression As String = ""
        Public gOverrideScanProtocol As String = ""
        ' set by the host when the screens are opened from the scheduler
        Public gCallFromScheduler As Boolean

        ''' <summary>
        ''' All these flags start False. LoadOptionFlags sets gRunningOnTabletPC and
        ''' gCaptureSignatureOnScreen from this computer's workstation_settings row and the rest
        ''' from system_settings, and a flag keeps its previous value when its row is missing.
        ''' </summary>
        Public gRunningQuixote, gRunningOnTabletPC, gCaptureSignatureOnScreen, gEnableCanadianSettings, gEnableAustralianSettings As Boolean
        Public gXChargeEnabled, gXChargeSignature, gEclipseEnabled, gPMPVersion, gSchedulerEnabled, gInsuranceBillingEnabled As Boolean
        Public gEnableMultiOffice, gEnableCheckNumberCapture, gEnableCptCodeColSearch, gEnableGoogleSync, gEnablePostProcedureSigning As Boolean
        Public gAutoUpdateAppointmentPaymentId, gDisplayMiddleName, gDoNotVerifyChargesOnCopy, gDoNotWarnDuplicateTrans, gDontDefaultCopay As Boolean
        Public gIgnoreNoVisitMessage, gIncludePastDueInTotalDue, gMergeChargesFromNotes, gZeroAllowedPatientResp As Boolean
        Public gSecurityAllowEditTransactionDate, gSecurityAllowEditTransactionsAlways, gShowPaymentReceiptOnly, gShowReceiptOnPayment As Boolean
        Public gFeeHistoryHideHeaders, gFeeHistoryInsDetailPaymentDt, gFeeHistoryLatestCase, gFeeHistoryRunningBalance As Boolean
        Public gHideBalancesInHistoryHeaders, gHideInsuranceBalInFeeHistory, gIncludeInsInfoFeeHistory, gShowPatBalInHistoryHeaders As Boolean
#End Region

#Region "Types"
        Public Structure structChargeDiagPointing
            Public CptCodeId As Integer
            Public Code As String
            Public AltCode As String
            Public Description As String
            Public ItemCount As String
            Public Type As String
            Public ICD1, ICD2, ICD3, ICD4 As Integer
            Public MismatchAction As String
            Public NotFoundOnVisitCharges As Boolean
            Public NotFoundOnChargeScreen As Boolean
            Public ResolvedOnce As Boolean
        End Structure

        Public Structure InsuranceCopayOverride
            Public InsuranceId As Integer
            Public CptCodeId As Integer
            Public Copay As Decimal
            Public DontFileToInsurance As String
        End Structure
#End Region

#Region "Settings"
        ''' <summary>
        ''' Reads the option flags and settings: the practice's system_settings row, the office row
        ''' of this workstation's office and this computer's workstation_settings row.
        ''' </summary>
        Public Sub LoadOptionFlags()
            ' Only the row with system_id 1 is read; when it is missing, the flags, strings and
            ' ids below keep whatever they held before.
            Dim dr As SqlDataReader = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, "SELECT * FROM system_settings WHERE system_id = 1")
            If dr.Read Then
                gRunningQuixote = Flag(dr, "running_quixote")
                gEnableCanadianSettings = Flag(dr, "enable_canadian_settings")
                gEnableAustralianSettings = Flag(dr, "enable_australian_settings")
                gXChargeEnabled = Flag(dr, "xcharge_enabled")
                gXChargeSignature = Flag(dr, "xcharge_signature")
                gEclipseEnabled = Flag(dr, "eclipse_enabled")
                gPMPVersion = Flag(dr, "pmp_version")
                gSchedulerEnabled = Flag(dr, "scheduler_enabled")
                gInsuranceBillingEnabled = Flag(dr, "insurance_billing_enabled")
                gEnableMultiOffice = Flag(dr, "enable_multi_office")
                gEnableCheckNumberCapture = Flag(dr, "enable_check_number_capture")
                gEnableCptCodeColSearch = Flag(dr, "enable_cpt_code_col_search")
                gEnableGoogleSync = Flag(dr, "enable_google_sync")
                gEnablePostProcedureSigning = Flag(dr, "enable_post_procedure_signing")
                gAutoUpdateAppointmentPaymentId = Flag(dr, "auto_update_appt_payment_id")
                gDisplayMiddleName = Flag(dr, "display_middle_name")
                gDoNotVerifyChargesOnCopy = Flag(dr, "do_not_verify_charges_on_copy")
                gDoNotWarnDuplicateTrans = Flag(dr, "do_not_warn_duplicate_trans")
                gDontDefaultCopay = Flag(dr, "dont_default_copay")
                gIgnoreNoVisitMessage = Flag(dr, "ignore_no_visit_message")
                gIncludePastDueInTotalDue = Flag(dr, "include_past_due_in_total_due")
                gMergeChargesFromNotes = Flag(dr, "merge_charges_from_notes")
                gZeroAllowedPatientResp = Flag(dr, "zero_allowed_patient_resp")
                gSecurityAllowEditTransactionDate = Flag(dr, "allow_edit_transaction_date")
                gSecurityAllowEditTransactionsAlways = Flag(dr, "allow_edit_transactions_always")
                gShowPaymentReceiptOnly = Flag(dr, "show_payment_receipt_only")
                gShowReceiptOnPayment = Flag(dr, "show_receipt_on_payment")
                gFeeHistoryHideHeaders = Flag(dr, "fee_history_hide_headers")
                gFeeHistoryInsDetailPaymentDt = Flag(dr, "fee_history_ins_detail_payment_dt")
                gFeeHistoryLatestCase = Flag(dr, "fee_history_latest_case")
                gFeeHistoryRunningBalance = Flag(dr, "fee_history_running_balance")
                gHideBalancesInHistoryHeaders = Flag(dr, "hide_balances_in_history_headers")
                gHideInsuranceBalInFeeHistory = Flag(dr, "hide_insurance_bal_in_fee_history")
                gIncludeInsInfoFeeHistory = Flag(dr, "include_ins_info_fee_history")
                gShowPatBalInHistoryHeaders = Flag(dr, "show_pat_bal_in_history_headers")
                ' String settings become "" and integer settings 0 when their column is NULL,
                ' through the null converters below.
                gNickNameRule = sNullToEmpty(dr("nickname_rule"))
                gPatientPaymentPostingOrder = sNullToEmpty(dr("patient_payment_posting_order"))
                gDefaultChargesCategoryId = intNullToEmpty(dr("default_charges_category_id"))
                gnMiscPatientId = intNullToEmpty(dr("misc_patient_id"))
                gSystemDebugLevel = intNullToEmpty(dr("debug_level"))
                gDefaultPenColor = sNullToEmpty(dr("default_pen_color"))
                gDefaultHighlighter = sNullToEmpty(dr("default_highlighter"))
            End If
            ' The reader is closed before each next query because the same connection serves all
            ' three readers.
            dr.Close()

            ' Needs gSystemOfficeId set beforehand; with no matching office row, gTimeOffset is
            ' left unchanged.
            dr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, "SELECT time_offset FROM offices WHERE office_id = @office_id", Prm("@office_id", gSystemOfficeId))
            If dr.Read Then gTimeOffset = intNullToEmpty(dr("time_offset"))
            dr.Close()

            ' Keyed by the computer name, so each workstation gets its own tablet, signature and
            ' scan-override settings; no row leaves them as they were.
            dr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, "SELECT * FROM workstation_settings WHERE computer_name = @computer_name", Prm("@computer_name", Environment.MachineName))
            If dr.Read Then
                gRunningOnTabletPC = Flag(dr, "running_on_tablet_pc")
                gCaptureSignatureOnScreen = Flag(dr, "capture_signature_on_screen")
                gOverrideScanDevice = sNullToEmpty(dr("scan_device"))
                gOverrideScanCompression = sNullToEmpty(dr("scan_compression"))
                gOverrideScanProtocol = sNullToEmpty(dr("scan_protocol"))
            End If
            dr.Close()
        End Sub

        Private Function Flag(ByVal dr As SqlDataReader, ByVal sColumn As String) As Boolean
            ' Only a "Y", after trimming and upper-casing, counts as true: "y " gives True, while
            ' NULL, "", "N" or "Yes" give False.
            Return sNullToEmpty(dr(sColumn)).Trim.ToUpper = "Y"
        End Function
#End Region

#Region "Null converters"
        ''' <summary>
        ''' NULL and Nothing both become ""; any other value becomes its ToString text.
        ''' </summary>
        Public Function sNullToEmpty(ByVal o As Object) As String
            If o Is Nothing OrElse IsDBNull(o) Then Return ""
            Return o.ToString
        End Function

        Public Function intNullToEmpty(ByVal o As Object) As Integer
            ' Blank text counts as missing too, so NULL, Nothing and "  " all give 0; other text
            ' goes through CInt and throws when it is not numeric.
            If o Is Nothing OrElse IsDBNull(o) OrElse o.ToString.Trim = "" Then Return 0
            Return CInt(o)
        End Function

        Public Function smallintNullToEmpty(ByVal o As Object) As Short
            ' Goes through intNullToEmpty first, so a value outside the Short range throws an
            ' overflow in CShort.
            Return CShort(intNullToEmpty(o))
        End Function

        Public Function decNullToZero(ByVal o As Object) As Decimal
            If o Is Nothing OrElse IsDBNull(o) OrElse o.ToString.Trim = "" Then Return 0D
            Return CDec(o)
        End Function

        ''' <summary>
        ''' Tells a missing value from a blank one: NULL or Nothing give -1, while "" or "  " fall
        ''' through to decNullToZero and give 0.
        ''' </summary>
        Public Function decNullToNegativeOne(ByVal o As Object) As Decimal
            If o Is Nothing OrElse IsDBNull(o) Then Return -1D
            Return decNullToZero(o)
        End Function

        Public Function dtNullToEmpty(ByVal o As Object) As Date
            ' Returns Date's default value (Nothing), which is what CalcAge tests for as an
            ' unknown birth date.
            If o Is Nothing OrElse IsDBNull(o) OrElse o.ToString.Trim = "" Then Return Nothing
            Return CDate(o)
        End Function

        Public Function FixQuotesForSql(ByVal s As String) As String
            If s Is Nothing Then Return ""
            ' Doubles each single quote, so it's becomes it''s inside a quoted SQL literal;
            ' Nothing becomes "".
            Return s.Replace("'", "''")
        End Function
#End Region

#Region "Keys and audit"
        ''' <summary>
        ''' The next free key of a table's key column, from table_keys; never below MAX(column) + 1,
        ''' so rows keyed elsewhere are not reused.
        ''' </summary>
        Public Function GetKey(ByVal sTableName As String, ByVal sColumnName As String) As Integer
            ' MAX returns a NULL row on an empty table, which intNullToEmpty turns into 0, so the
            ' first key there is 1.
            Dim nKey As Integer = intNullToEmpty(ReadValue(gDBConnection1, "SELECT MAX(" & sColumnName & ") FROM " & sTableName)) + 1
            Dim oStored As Object = ReadValue(gDBConnection1, "SELECT next_key FROM table_keys WHERE table_name = @table_name AND column_name = @column_name",
                                              Prm("@table_name", sTableName), Prm("@column_name", sColumnName))
            ' Nothing means table_keys has no row for this pair yet. A row whose next_key is NULL
            ' comes back as DBNull and takes the update branch, where it counts as 0.
            If oStored Is Nothing Then
                dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, "INSERT INTO table_keys (table_name, column_name, next_key) VALUES (@table_name, @column_name, @next_key)",
                                         Prm("@table_name", sTableName), Prm("@column_name", sColumnName), Prm("@next_key", nKey + 1))
            Else
                ' Worked example: MAX(column) 41 gives nKey 42. A stored next_key of 50 wins, so
                ' 50 is returned and 51 stored; a stored 30 loses, so 42 is returned and 43
                ' stored.
                nKey = Math.Max(nKey, intNullToEmpty(oStored))
                dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, "UPDATE table_keys SET next_key = @next_key WHERE table_name = @table_name AND column_name = @column_name",
                                         Prm("@table_name", sTableName), Prm("@column_name", sColumnName), Prm("@next_key", nKey + 1))
            End If
            Return nKey
        End Function

        Public Sub AuditInsert(ByVal nScreenId As Integer, ByVal nPatientId As Integer, ByVal nCaseId As Integer, ByVal nVisitId As Integer, ByVal sBefore As String, ByVal sAfter As String, ByVal sTable As String, ByVal sDescription As String, ByVal sAction As String)
            ' Null text arguments are stored as "", the employee comes from gnEmployeeId, and the
            ' time stamp is computed on the server by dbo.offsetdate from gTimeOffset.
            dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text,
                "INSERT INTO audit_trail (screen_id, patient_id, case_id, visit_id, before_text, after_text, table_name, description, action, employee_id, audit_dt) " &
                "VALUES (@screen_id, @patient_id, @case_id, @visit_id, @before_text, @after_text, @table_name, @description, @action, @employee_id, dbo.offsetdate(@offset))",
                Prm("@screen_id", nScreenId), Prm("@patient_id", nPatientId), Prm("@case_id", nCaseId),
                Prm("@visit_id", nVisitId), Prm("@before_text", If(sBefore, "")), Prm("@after_text", If(sAfter, "")),
                Prm("@table_name", If(sTable, "")), Prm("@description", If(sDescription, "")), Prm("@action", If(sAction, "")),
                Prm("@employee_id", gnEmployeeId), Prm("@offset", gTimeOffset))
        End Sub

        Friend Function Prm(ByVal sName As String, ByVal oValue As Object) As SqlParameter
            ' SqlParameter infers the SQL type from the value's .NET type.
            Return New SqlParameter(sName, oValue)
        End Function

        ''' <summary>The first column of the first row, or Nothing when there is no row.</summary>
        Friend Function ReadValue(ByVal conn As SqlConnection, ByVal sSQL As String, ByVal ParamArray prms() As SqlParameter) As Object
            Dim oValue As Object = Nothing
            Dim dr As SqlDataReader = dbHelper.ExecuteReader(conn, CommandType.Text, sSQL, prms)
            ' A row whose first column is NULL gives DBNull rather than Nothing, so callers can
            ' tell "no row" from "null value".
            If dr.Read Then oValue = dr(0)
            dr.Close()
            Return oValue
        End Function

        ''' <summary>Every row read at once, so the connection is free again for updates.</summary>
        Friend Function ReadRows(ByVal conn As SqlConnection, ByVal sSQL As String, ByVal ParamArray prms() As SqlParameter) As List(Of Object())
            Dim aRows As New List(Of Object())
            Dim dr As SqlDataReader = dbHelper.ExecuteReader(conn, CommandType.Text, sSQL, prms)
            While dr.Read
                ' Each row is an array in column order, sized to the reader's field count; NULL
                ' columns come back as DBNull.Value.
                Dim aRow(dr.FieldCount - 1) As Object
                dr.GetValues(aRow)
                aRows.Add(aRow)
            End While
            dr.Close()
            Return aRows
        End Function
#End Region

#Region "Windows"
        ''' <summary>
        ''' Makes the form a child of the main window and centres it in its client area; without a
        ''' main window (or under a modal dialog) it is centred on the screen.
        ''' </summary>
        Public Sub CenterWindowInTab(ByVal frm As Form)
            Dim mdi As Form = Nothing
            ' The first open MDI container other than the form itself becomes the parent.
            For Each f As Form In Application.OpenForms
                If f.IsMdiContainer AndAlso f IsNot frm Then mdi = f : Exit For
            Next
            ' An MDI child cannot be shown as a dialog, so when a modal form is active the form
            ' stays top-level and is centred on the screen instead.
            If mdi Is Nothing OrElse (Form.ActiveForm IsNot Nothing AndAlso Form.ActiveForm.Modal) Then
                frm.StartPosition = FormStartPosition.CenterScreen
                Exit Sub
            End If
            frm.MdiParent = mdi
            ' Manual placement keeps Windows from overriding the location set on Load. Example: a
            ' 1000 by 700 client area and a 600 by 400 form give (200, 150); a form larger than
            ' the client area is clamped to 0 on that axis.
            frm.StartPosition = FormStartPosition.Manual
            ' placed on Load, once the window has been scaled to its font
            AddHandler frm.Load, Sub() frm.Location = New Point(Math.Max(0, (mdi.ClientSize.Width - frm.Width) \ 2), Math.Max(0, (mdi.ClientSize.Height - frm.Height) \ 2))
        End Sub

        ''' <summary>
        ''' Opens a document in the desktop's viewer for its type. Mono cannot shell-open a document, so
        ''' the desktop's opener (xdg-open) is handed the path with forward slashes.
        ''' </summary>
        Public Sub OpenWithViewer(ByVal sFile As String)
            ' The path is wrapped in double quotes so spaces survive as one argument, and the
            ' opener is started directly rather than through the shell.
            Process.Start(New ProcessStartInfo("xdg-open", """" & sFile.Replace("\", "/") & """") With {.UseShellExecute = False})
        End Sub

        ''' <summary>
        ''' Strings.Replace for the card replies, which are read with AppendLine and cut with vbCrLf:
        ''' AppendLine ends a line with Environment.NewLine, a bare LF under Mono on Linux, so when
        ''' vbCrLf is taken out, either line end is.
        ''' </summary>
        Public Function ReplaceLineEnds(ByVal sText As String, ByVal sFind As String, ByVal sReplacement As String) As String
            ' Example: "a" & LF & "b" with vbCrLf replaced by "|" gives "a|b" under Linux. Under
            ' Windows, Environment.NewLine is vbCrLf itself, so the first pass does all the work
            ' and the second finds nothing.
            If sFind = vbCrLf Then sText = Strings.Replace(sText, Environment.NewLine, sReplacement)
            Return Strings.Replace(sText, sFind, sReplacement)
        End Function

        ''' <summary>
        ''' Releases a GDI handle from gdi32; it is called only by DeleteHbitmaps.
        ''' </summary>
        Private Declare Function DeleteObject Lib "gdi32" (ByVal hObject As IntPtr) As Boolean

        ''' <summary>Frees the GDI bitmaps that Bitmap.GetHbitmap made for a signature pad's LCD; zero handles are skipped.</summary>
        Public Sub DeleteHbitmaps(ByVal ParamArray aHandles As IntPtr())
            For Each h As IntPtr In aHandles
                ' Handles from GetHbitmap are not released by the garbage collector, so each one
                ' must be deleted here once it is no longer shown.
                If h <> IntPtr.Zero Then DeleteObject(h)
            Next
        End Sub

        Public Sub CenterMdiWindow(ByVal frm As Form)
            ' Gives the same placement as CenterWindowInTab, under a second name.
            CenterWindowInTab(frm)
        End Sub

        Public Sub HourGlass(ByVal bOn As Boolean)
            ' UseWaitCursor covers every open form of the application, while Cursor.Current
            ' switches the pointer at once during long work on the UI thread.
            Application.UseWaitCursor = bOn
            Cursor.Current = If(bOn, Cursors.WaitCursor, Cursors.Default)
        End Sub

        ''' <summary>The control as drawn on screen (signature ink) as a bitmap.</summary>
        Public Function CreateScreenshot3(ByVal ctl As Control) As Bitmap
            ' A zero width or height would make the Bitmap constructor throw, so each side is at
            ' least 1 pixel.
            Dim bmp As New Bitmap(Math.Max(1, ctl.Width), Math.Max(1, ctl.Height))
            ctl.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
            Return bmp
        End Function
#End Region

#Region "Misc"
        Public Sub LogErrorToFile(ByVal sMessage As String)
            ' AppendAllText creates errorlog.txt beside the executable if it is absent. Each entry
            ' is one line that starts with a sortable local time stamp.
            File.AppendAllText(Path.Combine(Application.StartupPath, "errorlog.txt"), Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & sMessage & Environment.NewLine)
        End Sub

        ''' <summary>A packed 32-bit value: the low word (width) and the high word (height).</summary>
        Public Sub SplitInteger(ByVal nValue As Integer, ByRef nLow As Short, ByRef nHigh As Short)
            ' Each word is masked to 15 bits so CShort cannot overflow: 0x00C80140 gives low 320
            ' and high 200, and a word of 0x8001 comes back as 1.
            nLow = CShort(nValue And &H7FFF)
            nHigh = CShort((nValue >> 16) And &H7FFF)
        End Sub

        ''' <summary>Age in whole years on the given day; "" when the birth date is unknown.</summary>
        Public Function CalcAge(ByVal dtBirth As Date, ByVal sAsOf As String) As String
            If dtBirth = Nothing Then Return ""
            ' sAsOf is parsed by CDate under the current culture; text it cannot read throws.
            Dim dtAsOf As Date = CDate(sAsOf)
            Dim nYears As Integer = dtAsOf.Year - dtBirth.Year
            ' One year is taken off when the birthday has not yet come: born on the 15th of March
            ' and measured on the 14th of March 24 years later, 24 drops to 23. A 29 February
            ' birthday counts on 28 February in common years, because AddYears moves it there.
            If dtAsOf < dtBirth.AddYears(nYears) Then nYears -= 1
            Return nYears.ToString
        End Function

        ''' <summary>
        ''' The provider's stored signature: its image and its digital signature text. Provider 0 is
        ''' the provider signed in (the current employee).
        ''' </summary>
        Public Sub GetProviderSignature(ByVal nProviderId As Integer, ByRef bmp As Bitmap, ByRef sDigitalSignatureText As String, ByRef sSigString As String)
            ' The text outputs are cleared first, but bmp is left as passed in when the provider
            ' has no row or no stored image.
            sDigitalSignatureText = ""
            sSigString = ""
            If nProviderId = 0 Then nProviderId = gnEmployeeId
            Dim dr As SqlDataReader = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text,
                "SELECT signature_image, digital_signature_text, signature_string FROM providers WHERE provider_id = @provider_id", Prm("@provider_id", nProviderId))
            If dr.Read Then
                sDigitalSignatureText = sNullToEmpty(dr("digital_signature_text"))
                sSigString = sNullToEmpty(dr("signature_string"))
                If Not IsDBNull(dr("signature_image")) Then
                    ' The image column's bytes are decoded by GDI+ into a new Bitmap.
                    bmp = New Bitmap(New MemoryStream(CType(dr("signature_image"), Byte())))
                End If
            End If
            dr.Close()
        End Sub

        ''' <summary>The plain wording of a transaction code of insurance_payment_distribution.</summary>
        Public Function TranslateTransCode(ByVal sCode As String) As String
            ' Any code not listed is returned as it came in.
            Select Case sCode
                Case "PrimInsPayment" : Return "Primary Insurance Payment"
                Case "SecInsPayment" : Return "Secondary Insurance Payment"
                Case "TerInsPayment" : Return "Tertiary Insurance Payment"
                Case "PrimInsAdjust" : Return "Primary Insurance Adjustment"
                Case "SecInsAdjust" : Return "Secondary Insurance Adjustment"
                Case "TerInsAdjust" : Return "Tertiary Insurance Adjustment"
                Case "TransferInsWriteoff" : Return "Insurance Writeoff"
                Case "TransferPatWriteoff" : Return "Patient Writeoff"
                Case "PatientCoIns" : Return "Patient Coinsurance"
                Case "PatientDeductible" : Return "Patient Deductible"
                Case "PatCoPayment" : Return "Patient Copay"
                Case "PatientResp" : Return "Patient Responsibility"
                Case "TransferPatient" : Return "Transfer to Patient"
                Case "TransferNextIns" : Return "Transfer to Next Insurance"
                Case "PatientPayment" : Return "Patient Payment"
            End Select
            Return sCode
        End Function

        ''' <summary>
        ''' Checks the patient in for today: a visit row on the case (the latest case when 0) with the
        ''' given visit type. Only an "In" direction creates one.
        ''' </summary>
        Public Sub CreateChiroWriteCheckin(ByVal nPatientId As Integer, ByVal nCaseId As Integer, ByVal nProviderId As Integer, ByVal nOfficeId As Integer, ByVal nVisitTypeId As Integer, ByVal nRoom As Integer, ByVal sDirection As String, ByVal oAppointment As Object, ByVal oScheduler As Object)
            ' Any other direction, such as "Out", returns without touching the database.
            If sDirection <> "In" Then Exit Sub
            ' With no case given, the patient's highest case_id is used; a patient with no cases
            ' gets case 0.
            If nCaseId = 0 Then nCaseId = intNullToEmpty(ReadValue(gDBConnection1, "SELECT MAX(case_id) FROM cases WHERE patient_id = @patient_id", Prm("@patient_id", nPatientId)))
            ' The visit key comes from GetKey, which also advances table_keys. The visit is dated
            ' Today on the client clock, with no shift by gTimeOffset.
            dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, "INSERT INTO visits (visit_id, patient_id, case_id, visit_date, visit_type_id) VALUES (@visit_id, @patient_id, @case_id, @visit_date, @visit_type_id)",
                Prm("@visit_id", GetKey("visits", "visit_id")), Prm("@patient_id", nPatientId), Prm("@case_id", nCaseId),
                Prm("@visit_date", Today), Prm("@visit_type_id", nVisitTypeId))
        End Sub
#End Region

#Region "X-Charge"
        Public Function GetResult(ByVal sXmlResult As String) As String
            ' All three readers share XmlElementText, so a missing element and unparsable XML both
            ' give "".
            Return XmlElementText(sXmlResult, "RESULT")
        End Function

        Public Function GetDescription(ByVal sXmlResult As String) As String
            Return XmlElementText(sXmlResult, "DESCRIPTION")
        End Function

        Public Function GetBalance(ByVal sXmlResult As String) As String
            Return XmlElementText(sXmlResult, "BALANCE")
        End Function

        Private Function XmlElementText(ByVal sXml As String, ByVal sElement As String) As String
            Try
                Dim xr As XmlReader = XmlReader.Create(New StringReader(sXml))
                ' ReadToFollowing finds the first element of that name anywhere in document order,
                ' however deeply it is nested.
                If xr.ReadToFollowing(sElement) Then Return xr.ReadElementContentAsString()
            Catch ex As XmlException
            End Try
            Return ""
        End Function

        ''' <summary>The card-link command for a purchase on a card saved under an alias.</summary>
        Public Function XC_PurchaseWithAlias(ByVal decAmount As Decimal, ByVal sAlias As String, ByVal sUser As String, ByVal sPassword As String, ByVal sClerk As String, ByVal sReceipt As String) As String
            ' The amount always has two decimals, so 12.5 becomes 12.50. The alias, user,
            ' password, receipt and clerk are inserted as given, each after its own switch.
            Return "/TRANSACTIONTYPE:AliasPurchase /LOCKTRANTYPE /AMOUNT:" & decAmount.ToString("0.00") & " /LOCKAMOUNT /ALIAS:" & sAlias & " /LOCKALIAS /USERID:" & sUser & " /PASSWORD:" & sPassword &
                   " /RECEIPT:" & sReceipt & " /LOCKRECEIPT /CLERK:" & sClerk & " /LOCKCLERK /STAYONTOP /SMARTAUTOPROCESS /AUTOCLOSE /HIDEMAINMENU /SMALLWINDOW /XMLRESULTFILE"
        End Function

        ''' <summary>A receipt number: the time of day down to the tick, then the clerk.</summary>
        Public Function GenerateReceiptNumber(ByVal sEmployeeId As String) As String
            Dim dtNow As Date = Date.Now
            ' Example: at 14:05:09.1234567 for employee 7, this joins "14:05:09.1234567", "123",
            ' "9", "5", "14" and "7"; the trailing parts are not zero-padded.
            Return dtNow.TimeOfDay.ToString & dtNow.Millisecond & dtNow.Second & dtNow.Minute & dtNow.Hour & sEmployeeId
        End Function
#End Region

    End Module

End Namespace
