' Lets a user pick a PDF form template for a patient, pre-fills its fields from the database,
' shows it in a viewer, captures a signature and saves a flattened signed copy under the scan
' folder while recording it in patient_images. Choosing a form in cmbForms runs PopulateForm,
' which writes a temporary filled PDF and loads it into the viewer. Signing then goes through
' either on-screen ink on ipMisc1 or a SigPlus signature pad, chosen by gCaptureSignatureOnScreen.
' The save paths call SaveSignature, which builds the final PDF from the viewer's state and
' inserts the database row, then clear the viewer and delete the temp file; the button and pad
' paths also raise Populate and close. The fields newFileName, tempFileName, _formId, imageTypeId
' and _bDisplayOnSummary carry state between these steps, so PopulateForm must run before any
' save.
Imports Melralin.Solutions.swwindowcontrols
Imports Melralin.Solutions.swdbhelper
Imports Melralin.Solutions.globals
Imports PDFTech
Imports System.Runtime.InteropServices

''' <summary>
''' Derives from swfrmStandardSave and overrides its LoadComplete and SaveComplete hooks; the
''' signature pad control AxSigPlus1 is built in the constructor rather than by the designer code
''' shown here.
''' </summary>
Public Class PatientForms
    Inherits melralin.solutions.swfrmstandardsave.swfrmStandardSave

#Region "local variables"

    ''' <summary>
    ''' GDI bitmap handles made with GetHbitmap for the pad's signing area, OK button, Clear button
    ''' and please-sign prompt. Each layout load passes the old handles to DeleteHbitmaps before
    ''' replacing them, and the pen-down handlers redraw the pad from them through ToInt32.
    ''' </summary>
    Dim sign As IntPtr
    Dim ok As IntPtr
    Dim clear As IntPtr
    Dim please As IntPtr

    Dim chrDelimeter() As Char = {Convert.ToChar(";")}
    ''' <summary>
    ''' _ScanImagePath is the root folder for signed documents, read from system_settings in
    ''' PopulateForm; a subfolder per patient id is made beneath it.
    ''' </summary>
    Dim _fields(), _ScanImagePath As String
    Dim _patientId As Integer
    ''' <summary>
    ''' Path of the template PDF for the chosen form, as stored in form_groups_details.
    ''' </summary>
    Dim _fromFile As String
    ''' <summary>
    ''' Set from cmbForms.SelectedValue in PopulateForm and reused by UsePDFTechLibs to read the
    ''' signature settings of the same form.
    ''' </summary>
    Dim _formId As Integer
    ''' <summary>
    ''' Zero or less makes PopulateForm skip the office, insurance and provider fields.
    ''' </summary>
    Dim _caseId As Integer
    Dim _ReductionFactor As Integer
    ''' <summary>
    ''' Written by UsePDFTechLibs from the form's display_on_summary column and read by
    ''' InsertIntoPatientImagesTable, so the insert has to come after it.
    ''' </summary>
    Dim _bDisplayOnSummary As Boolean
    Dim _description As String
    ''' <summary>
    ''' Final signed PDF path, built by PopulateForm and passed to SaveSignature by every save path.
    ''' </summary>
    Dim newFileName As String
    Dim newAppendName As String
    Dim scrollPosY As Integer

    Dim bPdfViewer As Boolean
    ''' <summary>
    ''' Working copy of the filled form; the viewer shows it, UsePDFTechLibs saves the viewer back
    ''' over it, and the save paths delete it afterwards.
    ''' </summary>
    Dim tempFileName As String
    ''' <summary>
    ''' Written by UsePDFTechLibs from form_groups_details and stored as image_type_id in the new
    ''' patient_images row.
    ''' </summary>
    Dim imageTypeId As Integer

    ''' <summary>
    ''' Stays True until LoadComplete, so selection changes raised while the constructor fills
    ''' cmbForms do not try to populate a form.
    ''' </summary>
    Dim bLoading As Boolean = True


#End Region

    ''' <summary>
    ''' Raised after a signed form has been saved and the temp file removed, just before the form
    ''' closes, so the owner can refresh.
    ''' </summary>
    Public Event Populate()

    ''' <summary>
    ''' Sets the PDF library license and viewer activation before loading the forms combo. When
    ''' signatures come from the pad, it builds the SigPlus control at runtime, places it on
    ''' pnlOnScreenSignature and wires its pen events. AxSigPlus1 is therefore only set up here when
    ''' gCaptureSignatureOnScreen is False, and the pad branch in pbSign_Click depends on that same
    ''' setting.
    ''' </summary>
    Sub New(ByVal PatientId As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        PDFTech.PDFDocument.License = "YOUR_PDFTECH_LICENSE_KEY"
        viewer.setActivationCode("YOUR_VIEWER_ACTIVATION_CODE", "YOUR_REGISTERED_EMAIL")
        ' The combo is filled while bLoading is still True, so cmbForms_SelectedIndexChanged
        ' ignores any selection change this causes.
        Me.cmbForms.LoadComboBox()

        _patientId = PatientId
        ' The case is taken from the global current case once, at construction; changing
        ' gnCurrentCaseId later does not affect this form.
        _caseId = gnCurrentCaseId
        bManualSave = True
        If gCaptureSignatureOnScreen = False Then
            Me.AxSigPlus1 = New AxSIGPLUSLib.AxSigPlus
            ' The pad's saved control state comes from this form's resources under the key
            ' AxSigPlus1.OcxState, so that resource entry has to exist.
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PatientForms))
            Me.AxSigPlus1.Enabled = True
            Me.AxSigPlus1.Location = New System.Drawing.Point(167, 127)
            Me.AxSigPlus1.Name = "AxSigPlus1"
            Me.AxSigPlus1.OcxState = CType(resources.GetObject("AxSigPlus1.OcxState"), System.Windows.Forms.AxHost.State)
            Me.AxSigPlus1.Size = New System.Drawing.Size(592, 136)
            Me.AxSigPlus1.TabIndex = 26
            Me.AxSigPlus1.Visible = True
            ' The pad control lives on the signature panel, so it only shows when pbSign_Click
            ' makes that panel visible.
            Me.pnlOnScreenSignature.Controls.Add(Me.AxSigPlus1)

            ' The pen handlers are attached here because this is where the control instance is
            ' created.
            AddHandler AxSigPlus1.PenDown, AddressOf AxSigPlus1_PenDown
            AddHandler AxSigPlus1.PenUp, AddressOf AxSigPlus1_PenUp
        End If

    End Sub


#Region "Form"

    ''' <summary>
    ''' Sets up ink capture on ipMisc1 when signing on screen. Off a tablet PC, a new InkOverlay
    ''' over ipMisc1's window collects into inkForm with black strokes of width 90; on a tablet PC
    ''' only InkEnabled is turned on. pbClearSignature_Click and pbSaveSignature_Click pick the same
    ''' branch from gRunningOnTabletPC, so the two setups must stay matched.
    ''' </summary>
    Public Overrides Function LoadComplete(ByVal bnew As Boolean) As Boolean
        If gCaptureSignatureOnScreen Then
            If gRunningOnTabletPC = False Then ' we'd try to create 2nd overlay if not.
                ipMisc1._inkOverlay = New Microsoft.Ink.InkOverlay(ipMisc1.Handle)
                ipMisc1._inkOverlay.Ink = inkForm
                ipMisc1._inkOverlay.Enabled = True
                ipMisc1._inkOverlay.DefaultDrawingAttributes.Width = 90
                ipMisc1._inkOverlay.DefaultDrawingAttributes.Color = Color.Black
            Else
                ipMisc1.InkEnabled = True
            End If
        End If
        ' From here on, picking a form calls PopulateForm; blanking the text afterwards does not
        ' trigger one, because the change handler also ignores empty text.
        bLoading = False
        Me.cmbForms.Text = ""
        Return True
    End Function

    ''' <summary>
    ''' Base save hook, running the same sequence as the signing buttons but without raising
    ''' Populate or closing. The viewer was loaded from tempFileName, so it is cleared before that
    ''' file is deleted. An exception from SaveSignature skips both steps and leaves the temp file
    ''' in place.
    ''' </summary>
    Public Overrides Function SaveComplete() As Boolean
        SaveSignature(newFileName)
        viewer.Clear()
        System.IO.File.Delete(tempFileName)
    End Function

    ''' <summary>
    ''' UsePDFTechLibs must run before the insert: it writes the PDF to savePath and sets
    ''' imageTypeId and _bDisplayOnSummary, which the insert reads. If it throws, no row is
    ''' inserted. sigStr is always passed empty from here.
    ''' </summary>
    Private Sub SaveSignature(ByVal savePath As String)
        Dim sigStr As String = ""


            UsePDFTechLibs(savePath)
            InsertIntoPatientImagesTable(savePath, sigStr)

    End Sub

    ''' <summary>
    ''' Builds the pre-filled working copy of the chosen form. It looks up the template and the scan
    ''' folder, derives the output and temp paths, copies the template into a new document at
    ''' tempFileName, fills each known field the template has, then saves and shows the result in
    ''' the viewer. If either lookup comes back empty, it shows a message and returns before any
    ''' path is set.
    ''' </summary>
    Private Sub PopulateForm()
        Dim doc As PDFTech.PDFDocument
        Dim rdr As SqlClient.SqlDataReader
        Dim strSql As String
        Dim filePath As String = ""

        ' SelectedValue holds the form id; UsePDFTechLibs later reuses _formId to read the same
        ' form's signature settings.
        _formId = Me.cmbForms.SelectedValue

        strSql = "SELECT file_path FROM form_groups_details WHERE form_id=" & _formId.ToString
        rdr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, strSql)
        ' If several rows match, the last one read wins; no row leaves filePath empty and triggers
        ' the message below.
        While rdr.Read
            filePath = sNullToEmpty(rdr("file_path"))
        End While
        rdr.Close()

        If filePath = "" Then
            MessageBox.Show("The form cannot be found.  Please check the setup.", "Form Signing", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        _fromFile = filePath

        strSql = "SELECT scan_path FROM system_settings"
        rdr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, strSql)
        ' Same last-row-wins rule for the scan folder setting.
        While rdr.Read
            _ScanImagePath = sNullToEmpty(rdr("scan_path"))
        End While
        rdr.Close()

        If _ScanImagePath = "" Then
            MessageBox.Show("You must configure a location to store documents.  Please configure the Scan settings under System defaults.", "Form Signing", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Keeps only the file name after the last backslash; with no backslash, LastIndexOf gives
        ' -1 and nothing is removed. Example: C:\Forms\Consent.pdf gives Consent.pdf.
        newAppendName = _fromFile.Remove(0, _fromFile.LastIndexOf("\") + 1)

        ' Drops the last four characters (the extension) and appends a 12-hour timestamp with an
        ' AM/PM marker, so signings made in different seconds get different files. Example: scan
        ' path D:\Scans, patient 42 and Consent.pdf give D:\Scans\42\Consent_ followed by
        ' year_month_day_hour_minute_second_AM or PM and .pdf. A name shorter than four characters
        ' makes Substring throw.
        newFileName = Me.CreateDirectory(_ScanImagePath, _patientId.ToString) & newAppendName.Substring(0, newAppendName.Length - 4) & "_" & Format(Now, "yyyy_MM_dd_hh_mm_ss_tt") & ".pdf"
        ' The temp copy has one fixed name per template and patient, for example
        ' D:\Scans\42\Consent_temp42.pdf, so populating the same form again overwrites it.
        tempFileName = Me.CreateDirectory(_ScanImagePath, _patientId.ToString) & newAppendName.Substring(0, newAppendName.Length - 4) & "_temp" & _patientId.ToString & ".pdf"

        ' The document is created with tempFileName as its save target. Its default page is
        ' deleted before LoadPdf, so the result holds only the template's pages.
        doc = New PDFTech.PDFDocument(tempFileName)
        Dim compliance As Boolean = True

        doc.Pages.Delete(doc.CurrentPage)
        doc.LoadPdf(filePath, Nothing)

        If compliance Then

            ' Each field is filled only when the template has a field of that exact name, and such
            ' a field must be a PDFEdit or the CType throws. Formats follow the current culture;
            ' for day 7 of month 9, day_of_month is 7 and month_digit is 9, with no leading zeros,
            ' while month and month_short give the full and abbreviated month names.
            If Not doc.AcroForm.Fields("date") Is Nothing Then
                CType(doc.AcroForm.Fields("date"), PDFTech.PDFEdit).Text = Today.ToShortDateString
            End If
            If Not doc.AcroForm.Fields("date_time") Is Nothing Then
                CType(doc.AcroForm.Fields("date_time"), PDFTech.PDFEdit).Text = Now.ToShortDateString + " " + Now.ToShortTimeString
            End If
            If Not doc.AcroForm.Fields("day_of_month") Is Nothing Then
                CType(doc.AcroForm.Fields("day_of_month"), PDFTech.PDFEdit).Text = Today.Day.ToString
            End If

            If Not doc.AcroForm.Fields("month") Is Nothing Then
                CType(doc.AcroForm.Fields("month"), PDFTech.PDFEdit).Text = Today.ToString("MMMM")
            End If

            If Not doc.AcroForm.Fields("month_short") Is Nothing Then
                CType(doc.AcroForm.Fields("month_short"), PDFTech.PDFEdit).Text = Today.ToString("MMM")
            End If

            If Not doc.AcroForm.Fields("month_digit") Is Nothing Then
                CType(doc.AcroForm.Fields("month_digit"), PDFTech.PDFEdit).Text = Today.Month.ToString
            End If

            If Not doc.AcroForm.Fields("day_of_week") Is Nothing Then
                CType(doc.AcroForm.Fields("day_of_week"), PDFTech.PDFEdit).Text = Today.ToString("dddd")
            End If

            If Not doc.AcroForm.Fields("day_of_week_short") Is Nothing Then
                CType(doc.AcroForm.Fields("day_of_week_short"), PDFTech.PDFEdit).Text = Today.ToString("ddd")
            End If

            If Not doc.AcroForm.Fields("year_XXXX") Is Nothing Then
                CType(doc.AcroForm.Fields("year_XXXX"), PDFTech.PDFEdit).Text = Today.ToString("yyyy")
            End If

            If Not doc.AcroForm.Fields("year_XX") Is Nothing Then
                CType(doc.AcroForm.Fields("year_XX"), PDFTech.PDFEdit).Text = Today.ToString("yy")
            End If
            ' The second copies year_XX2, day_month2 and month_day2 get the same text as their
            ' first copies.
            If Not doc.AcroForm.Fields("year_XX2") Is Nothing Then
                CType(doc.AcroForm.Fields("year_XX2"), PDFTech.PDFEdit).Text = Today.ToString("yy")
            End If

            ' day_month joins the day and the abbreviated month with a space, and month_day
            ' reverses them; day 7 of a month abbreviated Sep gives 7 Sep and Sep 7.
            If Not doc.AcroForm.Fields("day_month1") Is Nothing Then
                CType(doc.AcroForm.Fields("day_month1"), PDFTech.PDFEdit).Text = Today.Day.ToString() + " " + Today.ToString("MMM")
            End If
            If Not doc.AcroForm.Fields("day_month2") Is Nothing Then
                CType(doc.AcroForm.Fields("day_month2"), PDFTech.PDFEdit).Text = Today.Day.ToString() + " " + Today.ToString("MMM")
            End If

            If Not doc.AcroForm.Fields("month_day1") Is Nothing Then
                CType(doc.AcroForm.Fields("month_day1"), PDFTech.PDFEdit).Text = Today.ToString("MMM") + " " + Today.Day.ToString
            End If
            If Not doc.AcroForm.Fields("month_day2") Is Nothing Then
                CType(doc.AcroForm.Fields("month_day2"), PDFTech.PDFEdit).Text = Today.ToString("MMM") + " " + Today.Day.ToString
            End If

            'PATIENT FIELDS
            strSql = "Select p.first_name, p.last_name, p.address_1, p.city, p.state, p.zip, p.date_of_birth, p.sex, p.phone_1, p.ssn, email_address from patient p where p.patient_id =  " & _patientId.ToString
            ' Patient fields come from the single row keyed by _patientId; with no row, none of
            ' them is set and the template's values stay.
            rdr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, strSql)
            While rdr.Read
                ' patient_id is written from _patientId itself, not from the query row.
                If Not doc.AcroForm.Fields("patient_id") Is Nothing Then
                    CType(doc.AcroForm.Fields("patient_id"), PDFTech.PDFEdit).Text = _patientId.ToString
                End If
                If Not doc.AcroForm.Fields("patient_name") Is Nothing Then
                    CType(doc.AcroForm.Fields("patient_name"), PDFTech.PDFEdit).Text = sNullToEmpty(rdr("first_name")) & " " & sNullToEmpty(rdr("last_name"))
                End If
                If Not doc.AcroForm.Fields("patient_first_name") Is Nothing Then
                    CType(doc.AcroForm.Fields("patient_first_name"), PDFTech.PDFEdit).Text = sNullToEmpty(rdr("first_name"))
                End If
                If Not doc.AcroForm.Fields("patient_last_name") Is Nothing Then
                    CType(doc.AcroForm.Fields("patient_last_name"), PDFTech.PDFEdit).Text = sNullToEmpty(rdr("last_name"))
                End If
                If Not doc.AcroForm.Fields("patient_address") Is Nothing Then
                    CType(doc.AcroForm.Fields("patient_address"), PDFTech.PDFEdit).Text = sNullToEmpty(rdr("address_1"))
                End If
                If Not doc.AcroForm.Fields("patient_city") Is Nothing Then
                    CType(doc.AcroForm.Fields("patient_city"), PDFTech.PDFEdit).Text = sNullToEmpty(rdr("city"))
                End If
                If Not doc.AcroForm.Fields("patient_zip") Is Nothing Then
                    CType(doc.AcroForm.Fields("patient_zip"), PDFTech.PDFEdit).Text = sNullToEmpty(rdr("zip"))
                End If
                If Not doc.AcroForm.Fields("patient_state") Is Nothing Then
                    CType(doc.AcroForm.Fields("patient_state"), PDFTech.PDFEdit).Text = sNullToEmpty(rdr("state"))
                End If
                ' Column 6 is date_of_birth in the SELECT order, so age and date of birth are
                ' written only when a birth date is stored; CalcAge is given that date and today's
                ' short date string.
                If Not rdr.IsDBNull(6) Then
                    If Not doc.AcroForm.Fields("patient_age") Is Nothing Then
                        CType(doc.AcroForm.Fields("patient_age"), PDFTech.PDFEdit).Text = CalcAge(dtNullToEmpty(rdr("date_of_birth")), Today.ToShortDateString)
                    End If
                    If Not doc.AcroForm.Fields("patient_dob") Is Nothing Then
                        CType(doc.AcroForm.Fields("patient_dob"), PDFTech.PDFEdit).Text = dtNullToEmpty(rdr("date_of_birth")).ToShortDateString
                    End If
                End If
                If Not doc.AcroForm.Fields("patient_email") Is Nothing Then
                    CType(doc.AcroForm.Fields("patient_email"), PDFTech.PDFEdit).Text = sNullToEmpty(rdr("email_address"))
                End If
                If Not doc.AcroForm.Fields("sex") Is Nothing Then
                    CType(doc.AcroForm.Fields("sex"), PDFTech.PDFEdit).Text = sNullToEmpty(rdr("sex"))
                End If
                If Not doc.AcroForm.Fields("patient_phone") Is Nothing Then
                    CType(doc.AcroForm.Fields("patient_phone"), PDFTech.PDFEdit).Text = sNullToEmpty(rdr("phone_1"))
                End If
                If Not doc.AcroForm.Fields("patient_ssn") Is Nothing Then
                    CType(doc.AcroForm.Fields("patient_ssn"), PDFTech.PDFEdit).Text = sNullToEmpty(rdr("ssn"))
                End If

            End While
            rdr.Close()

            ' Office, insurance and provider fields need a case; with _caseId 0 or less, the
            ' template keeps whatever it has in them.
            If _caseId > 0 Then
                'OFFCICE FIELDS
                strSql = "select o.name officeName, o.phone1 from offices o, cases c where o.office_id=c.office_id and c.case_id=" & _caseId.ToString
                ' Each of these lookups joins through cases, so a case with no matching office,
                ' insurance or provider row leaves that whole group of fields unset.
                rdr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, strSql)
                While rdr.Read
                    If Not doc.AcroForm.Fields("office_name") Is Nothing Then
                        CType(doc.AcroForm.Fields("office_name"), PDFTech.PDFEdit).Text = sNullToEmpty(rdr("officeName"))
                    End If
                    If Not doc.AcroForm.Fields("office_phone") Is Nothing Then
                        CType(doc.AcroForm.Fields("office_phone"), PDFTech.PDFEdit).Text = sNullToEmpty(rdr("phone1"))
                    End If
                End While
                rdr.Close()


                'INSURANCE FIELDS
                strSql = "select c.insur_policy_no, c.insur_group_no, c.insur_claim_no, c.insur_name InsuredName, " & _
                        "i.name insurance_name, i.phone1 from cases c, insurance i " & _
                        "where c.case_id = " & _caseId.ToString & " And c.insurance_id = i.insurance_id"
                rdr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, strSql)
                While rdr.Read
                    If Not doc.AcroForm.Fields("insurance_name") Is Nothing Then
                        CType(doc.AcroForm.Fields("insurance_name"), PDFTech.PDFEdit).Text = sNullToEmpty(rdr("insurance_name"))
                    End If
                    If Not doc.AcroForm.Fields("insur_policy_no") Is Nothing Then
                        CType(doc.AcroForm.Fields("insur_policy_no"), PDFTech.PDFEdit).Text = sNullToEmpty(rdr("insur_policy_no"))
                    End If
                    If Not doc.AcroForm.Fields("insur_group_no") Is Nothing Then
                        CType(doc.AcroForm.Fields("insur_group_no"), PDFTech.PDFEdit).Text = sNullToEmpty(rdr("insur_group_no"))
                    End If
                    If Not doc.AcroForm.Fields("insur_claim_no") Is Nothing Then
                        CType(doc.AcroForm.Fields("insur_claim_no"), PDFTech.PDFEdit).Text = sNullToEmpty(rdr("insur_claim_no"))
                    End If
                    If Not doc.AcroForm.Fields("insured_name") Is Nothing Then
                        CType(doc.AcroForm.Fields("insured_name"), PDFTech.PDFEdit).Text = sNullToEmpty(rdr("InsuredName"))
                    End If
                    If Not doc.AcroForm.Fields("insurance_phone") Is Nothing Then
                        CType(doc.AcroForm.Fields("insurance_phone"), PDFTech.PDFEdit).Text = sNullToEmpty(rdr("phone1"))
                    End If
                End While
                rdr.Close()

                'PROVIDER FIELDS 
                strSql = "select p.first_name, p.last_name from cases c, providers p where c.case_id =" & _caseId.ToString & " And c.provider_id = p.provider_id "
                rdr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, strSql)
                While rdr.Read
                    If Not doc.AcroForm.Fields("provider_name") Is Nothing Then
                        CType(doc.AcroForm.Fields("provider_name"), PDFTech.PDFEdit).Text = sNullToEmpty(rdr("first_name")) & " " & sNullToEmpty(rdr("last_name"))
                    End If
                End While
                rdr.Close()

            End If

        Else
            Me.AddErrorMessage("Failed to filled document! Please contact customer care. Error 1006.")
        End If

            ' The filled copy is written to tempFileName and the viewer shows that file;
            ' UsePDFTechLibs later saves the viewer's state back over it.
            doc.Save()
            viewer.Load(tempFileName, Nothing)

    End Sub

    ''' <summary>
    ''' Returns Path\DirectoryToCreate\ with a trailing backslash so callers can append a file name,
    ''' creating the folder first; Directory.CreateDirectory does nothing when the folder already
    ''' exists. Example: D:\Scans and 42 give D:\Scans\42\.
    ''' </summary>
    Private Function CreateDirectory(ByVal Path As String, ByVal DirectoryToCreate As String) As String
        CreateDirectory = Path & "\" & DirectoryToCreate & "\"
        System.IO.Directory.CreateDirectory(CreateDirectory)
    End Function

    ''' <summary>
    ''' Builds one T-SQL batch that takes the next image_id and sequence_no as the table-wide
    ''' maximum plus one, starting at 1 on an empty table. It inserts the row with row_version 1 and
    ''' a date from dbo.offsetdate using gTimeOffset. Example: maxima of 17 and 40 give image_id 18
    ''' and sequence_no 41. Text values pass through FixQuotesForSql before being quoted.
    ''' </summary>
    Private Sub InsertIntoPatientImagesTable(ByVal filePath As String, ByVal sigStr As String)

        Dim sSQL As String
        sSQL = "declare @nMaxId  int, @nSeqNo int "
        sSQL = sSQL & " select @nMaxId = max(image_id), @nSeqNo = max(sequence_no) from patient_images "
        sSQL = sSQL & " if @nMaxId is null select @nMaxId = 0 if @nSeqNo is null select @nSeqNo = 0 "
        sSQL = sSQL & " select @nMaxId = @nMAxId + 1 select @nSeqNo = @nSeqNo + 1 "
        sSQL = sSQL & " begin insert into patient_images (patient_id, image_id, image_type_id, image_path, image_dt, row_version, sequence_no, description, signature_text, display_on_summary) values ("

        ' _patientId and imageTypeId are integers, so they go into the batch unquoted.
        sSQL = sSQL & _patientId.ToString & ", "
        sSQL = sSQL & " @nMaxId, "
        sSQL = sSQL & imageTypeId.ToString & ", "
        sSQL = sSQL & "'" & FixQuotesForSql(filePath) & "', dbo.offsetdate(" & gTimeOffset.ToString & "), 1, @nSeqNo, "
        sSQL = sSQL & "'" & FixQuotesForSql(Me._description) & "', "
        sSQL = sSQL & "'" & FixQuotesForSql(sigStr) & "',"
        ' The column gets 'Y' only when the form's flag was set in UsePDFTechLibs; otherwise it
        ' gets NULL, not 'N'.
        If _bDisplayOnSummary = True Then
            sSQL = sSQL & "'Y'"
        Else
            sSQL = sSQL & "null"
        End If
        sSQL = sSQL & ") end"

        ' A database error is shown in a message box and then rethrown, so callers stop before
        ' clearing the viewer, deleting the temp file and closing.
        Try
            dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSQL)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            Throw
        End Try

    End Sub

    ' This method sis used to put images into the PDF which may also contain text and 
    ' radio data.
    Private Sub UsePDFTechLibs(ByVal pathAndName As String)

        ' The viewer's current state, which may include entries the user made on screen, is
        ' written back over tempFileName first. That file is then the source of the final document
        ' at pathAndName.
        viewer.Save(tempFileName, VSPDFViewerX.TxVSPDFSaveMode.TWO_PAGER)

        Dim pdfimage As PDFImage
        Dim doc As PDFTech.PDFDocument
        Dim digitalSignatureText As String = ""

        ' Same pattern as in PopulateForm: the new document targets pathAndName, and its default
        ' page is removed before the temp copy is loaded.
        doc = New PDFTech.PDFDocument(pathAndName)
        doc.Pages.Delete(doc.CurrentPage)
        doc.LoadPdf(tempFileName, Nothing)

        Dim bitMap As Bitmap
        Dim bitMapImage As Image


        Dim xDimOffset, yDimOffset As Double
        Dim strSig As String = ""
        ' Draw an Image on the signature field
        Dim strSQL As String = "SELECT signature_pos_x, signature_pos_y, image_type_id, display_on_summary FROM form_groups_details WHERE form_id=" + _formId.ToString
        ' Reads the form's stored signature position, image type and summary flag. The position is
        ' only a starting value, and the patient_sig box replaces it when that field exists.
        ' imageTypeId and _bDisplayOnSummary are fields because InsertIntoPatientImagesTable reads
        ' them after this method returns.
        Dim rdr As SqlClient.SqlDataReader = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, strSQL)
        While rdr.Read
            xDimOffset = intNullToEmpty(rdr(0))
            yDimOffset = intNullToEmpty(rdr(1))
            imageTypeId = intNullToEmpty(rdr(2))
            ' Only an exact Y marks the image for the summary; any other value, including NULL,
            ' clears the flag.
            If sNullToEmpty(rdr("display_on_summary")) = "Y" Then
                _bDisplayOnSummary = True
            Else
                _bDisplayOnSummary = False
            End If

        End While
        rdr.Close()

        Dim r As RectangleF
        Dim page As PDFTech.PDFPage
        Dim sigWidth, sigHeight As Single

        ' The bounding box of the signature custom field in the original form might be bigger
        ' than the bigger image we currently have on screen displayed on the left hand side.
        If Not doc.AcroForm.Fields("patient_sig") Is Nothing Then
            ' The field's Box gives the size the signature bitmap is stretched to and the position
            ' it is drawn at; Owner is the page that holds the field.
            r = CType(doc.AcroForm.Fields("patient_sig"), PDFTech.PDFCustomAnnotation).Box
            sigWidth = r.Width
            r = CType(doc.AcroForm.Fields("patient_sig"), PDFTech.PDFCustomAnnotation).Box
            sigHeight = r.Height
            r = CType(doc.AcroForm.Fields("patient_sig"), PDFTech.PDFCustomAnnotation).Box
            ' Get the X-coordinate of the signature custom field.
            xDimOffset = r.X
            r = CType(doc.AcroForm.Fields("patient_sig"), PDFTech.PDFCustomAnnotation).Box
            ' Get the Y-coordinate of the signature custom field.
            yDimOffset = r.Y
            page = CType(doc.AcroForm.Fields("patient_sig"), PDFTech.PDFCustomAnnotation).Owner
        End If

        ' Shrink the bounding box down to account for zooming of the original.
        ' POST: You might need to account for the left and top crops being different (if any).
        '       It doesn't seem to be a problem but might in some cases.
        Dim pw, ph As Double
        ' The X and Y of the current page body's canvas Dimension are subtracted from the field
        ' position. Example: a box at X 120 with a canvas X of 20 places the image at 100.
        r = CType(doc.CurrentPage.Body, PDFTech.Canvas).Dimension
        pw = r.X
        r = CType(doc.CurrentPage.Body, PDFTech.Canvas).Dimension
        ph = r.Y
        ' We can now place the signature image very accurately over the patient signature custom field.
        xDimOffset = xDimOffset - pw
        yDimOffset = yDimOffset - ph

        ' The signature source follows the capture mode: a screenshot of ipMisc1 for on-screen
        ' ink, otherwise the 167 by 50 image from GetSignaturePadImage.
        If gCaptureSignatureOnScreen Then
            bitMap = CreateScreenshot3(Me.ipMisc1)
        Else
            bitMap = GetSignaturePadImage()
        End If

        ' page is set only when patient_sig exists, so a form without that field gets no patient
        ' signature image.
        If Not page Is Nothing Then
        ' The captured bitmap is stretched to the field's box with high-quality settings;
        ' Convert.ToInt32 rounds, so a 150.6 by 40.2 box gives a 151 by 40 image.
        bitMapImage = New Bitmap(System.Convert.ToInt32(sigWidth), System.Convert.ToInt32(sigHeight))

        Using graphicImage As Graphics = Graphics.FromImage(bitMapImage)
            graphicImage.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            graphicImage.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            graphicImage.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
            graphicImage.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            graphicImage.DrawImage(bitMap, 0, 0, bitMapImage.Width, bitMapImage.Height)
        End Using

        pdfimage = New PDFImage(CType(bitMapImage, Bitmap))
        pdfimage.Compression = PDFTech.ImageCompressionType.FastLossless
        pdfimage.Interpolate = False

        If doc.AcroForm.RadioGroups.Count > 0 Then
        End If

        ' The image is added to the page that owns the field, which need not be the current page.
        page.Body.AddImage(pdfimage, xDimOffset, yDimOffset)
        End If

        If Not doc.AcroForm.Fields("provider_sig") Is Nothing Then
            ' Use the same image (no need to have a blank bitmap) to burn in the SIG-Expilcit seal
            ' when required.
            ' The bounding box of the signature custom field in the original form might be bigger
            ' than the bigger image we currently have on screen displayed on the left hand side.

            r = CType(doc.AcroForm.Fields("provider_sig"), PDFTech.PDFCustomAnnotation).Box
            sigWidth = r.Width
            r = CType(doc.AcroForm.Fields("provider_sig"), PDFTech.PDFCustomAnnotation).Box
            sigHeight = r.Height
            r = CType(doc.AcroForm.Fields("provider_sig"), PDFTech.PDFCustomAnnotation).Box
            ' Get the X-coordinate of the signature custom field.
            xDimOffset = r.X
            r = CType(doc.AcroForm.Fields("provider_sig"), PDFTech.PDFCustomAnnotation).Box
            ' Get the Y-coordinate of the signature custom field.
            yDimOffset = r.Y
            ' The provider image goes on the page that owns provider_sig, with the same canvas
            ' offset subtracted as for the patient field.
            page = CType(doc.AcroForm.Fields("provider_sig"), PDFTech.PDFCustomAnnotation).Owner

            r = CType(doc.CurrentPage.Body, PDFTech.Canvas).Dimension
            pw = r.X
            r = CType(doc.CurrentPage.Body, PDFTech.Canvas).Dimension
            ph = r.Y

            ' We can now place the signature image very accurately over the provider signature custom field.
            xDimOffset = xDimOffset - pw
            yDimOffset = yDimOffset - ph

            ' The provider image is drawn only when digitalSignatureText or strSig is non-empty
            ' after this call. It is drawn from bitMap as it stands after the call, stretched to
            ' the provider_sig box.
            GetProviderSignature(0, bitMap, digitalSignatureText, strSig)
            If digitalSignatureText <> "" Or strSig <> "" Then
                bitMapImage = New Bitmap(System.Convert.ToInt32(sigWidth), System.Convert.ToInt32(sigHeight))
                Using graphicImage As Graphics = Graphics.FromImage(bitMapImage)
                    graphicImage.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                    graphicImage.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                    graphicImage.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
                    graphicImage.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
                    graphicImage.DrawImage(bitMap, 0, 0, bitMapImage.Width, bitMapImage.Height)
                End Using
                pdfimage = New PDFImage(CType(bitMapImage, Bitmap))
                page.Body.AddImage(pdfimage, xDimOffset, yDimOffset)
            End If
        End If

        ' Flattening is requested before saving so the filled fields become part of the page
        ' content in the signed copy.
        doc.AcroForm.FlattenFormFields = True
        ' A failed save is queued through AddErrorMessage and raised, so SaveSignature inserts no
        ' patient_images row pointing at this path.
        If doc.Save() = False Then
            AddErrorMessage(doc.Error)
            Throw New System.IO.IOException(Convert.ToString(doc.Error))
        End If

    End Sub


#End Region

#Region "events"

    ''' <summary>
    ''' Each click scrolls the viewer 45 units down; btnUp_Click scrolls the same amount up.
    ''' </summary>
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Me.viewer.scroll(0, 45)

    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Me.viewer.scroll(0, -45)
    End Sub

    ''' <summary>
    ''' Wired to btnClear.Click: shows the signature panel and, on a tablet PC, turns ink collection
    ''' on again.
    ''' </summary>
    Private Sub btnSign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Me.pnlOnScreenSignature.Visible = True

        If gRunningOnTabletPC = True Then
            ipMisc1.InkEnabled = True
        End If
    End Sub

    ''' <summary>
    ''' Erases the on-screen signature using whichever ink setup LoadComplete made: ipMisc1.Ink on a
    ''' tablet PC, the overlay's ink otherwise. Collection is switched off while the strokes are
    ''' deleted, and Refresh repaints the cleared area.
    ''' </summary>
    Private Sub pbClearSignature_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbClearSignature.Click
        If gRunningOnTabletPC = True Then
            ipMisc1.InkEnabled = False
            ipMisc1.Ink.DeleteStrokes()
            ipMisc1.InkEnabled = True
            ipMisc1.Refresh()
        Else
            ipMisc1._inkOverlay.Enabled = False
            ipMisc1._inkOverlay.Ink.DeleteStrokes()
            ipMisc1._inkOverlay.Enabled = True
            ipMisc1.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Refuses to continue while the active ink object has no strokes. Otherwise it finishes like
    ''' the pad's OK hot spot: it saves, clears the viewer, deletes the temp file, raises Populate
    ''' and closes. An exception from SaveSignature stops the sequence and leaves the form open.
    ''' </summary>
    Private Sub pbSaveSignature_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSaveSignature.Click

        If gRunningOnTabletPC = True Then
            If ipMisc1.Ink.Strokes.Count <= 0 Then
                MessageBox.Show("Please sign the screen before trying to move on", "Signature Validation")
                Exit Sub
            End If
        ElseIf ipMisc1._inkOverlay.Ink.Strokes.Count() <= 0 Then
            MessageBox.Show("Please sign the screen before trying to move on", "Signature Validation")
            Exit Sub
        End If

        SaveSignature(newFileName)
        viewer.Clear()
        System.IO.File.Delete(tempFileName)

        RaiseEvent Populate()

        Me.Close()

    End Sub

    Private Sub pbBackToDocument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbBackToDocument.Click
        Me.pnlOnScreenSignature.Visible = False
    End Sub

    Private Sub pbSign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSign.Click
        ' Empty text means no form has been chosen, so PopulateForm has not set up a working copy
        ' or save paths yet.
        If Me.cmbForms.Text = "" Then
            MessageBox.Show("Please select a form before pressing the sign button")
            Exit Sub
        End If

        If gCaptureSignatureOnScreen Then
            Me.pnlOnScreenSignature.Visible = True

            If gRunningOnTabletPC = True Then
                ipMisc1.InkEnabled = True
            End If
        Else ' Topaz signature
            ' Reuses the signature panel for the pad: the on-screen ink area and its Clear and
            ' Save buttons are hidden, and the back button moves into Save's place. With the Save
            ' button hidden, signing is finished through the pad's own OK hot spot.
            Me.lblInstructions.Text = "Please sign the signature pad with the pen and click OK"
            Me.AxSigPlus1.Visible = True
            Me.pbClearSignature.Visible = False
            Me.pbSaveSignature.Visible = False
            Me.pbBackToDocument.Location = Me.pbSaveSignature.Location
            Me.ipMisc1.Visible = False
            Me.pnlOnScreenSignature.Visible = True
            InitSignaturePad()
        End If
    End Sub

    ''' <summary>
    ''' Populates only after LoadComplete and for a non-empty selection; each new choice rebuilds
    ''' the temp copy and makes a new output name.
    ''' </summary>
    Private Sub cmbForms_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbForms.SelectedIndexChanged
        If bLoading = False Then
            If Me.cmbForms.Text <> "" Then
                PopulateForm()
            End If
        End If
    End Sub

#Region "new topaz"

    ''' <summary>
    ''' Filled from the pad's GetLCDSize through SplitInteger in InitSignaturePad; the load and
    ''' pen-down handlers are both chosen by the same three width and height pairs.
    ''' </summary>
    Dim SignatureLCDWidth As Short
    Dim SignatureLCDHeight As Short
    ''' <summary>
    ''' Set to True when the pad reports a model number above 0; nothing here sets it back to False.
    ''' </summary>
    Dim bUsingLCDScreen As Boolean

    ''' <summary>
    ''' Connects briefly to read the model number and LCD size, disconnects, then loads the matching
    ''' screen layout. The sizes 240x64, 240x128 and 320x240 each have a layout, and any other LCD
    ''' size loads none. A pad with no model number gets the plain non-LCD setup.
    ''' </summary>
    Private Sub InitSignaturePad()

        AxSigPlus1.TabletState = 1
        If AxSigPlus1.TabletModelNumber > 0 Then
            bUsingLCDScreen = True
            ' btnClear is hidden on an LCD pad, which draws its own CLEAR button.
            btnClear.Visible = False
            SplitInteger(AxSigPlus1.GetLCDSize, SignatureLCDWidth, SignatureLCDHeight)
        End If
        AxSigPlus1.TabletState = 0

        If bUsingLCDScreen = True Then

            ' Example: a 240 by 128 screen matches the second pair and loads TopazTablet4X3Load.
            If SignatureLCDWidth = 240 And SignatureLCDHeight = 64 Then
                TopazTabelt1X5Load()
            ElseIf SignatureLCDWidth = 240 And SignatureLCDHeight = 128 Then
                TopazTablet4X3Load()
            ElseIf SignatureLCDWidth = 320 And SignatureLCDHeight = 240 Then
                TopazTablet4X5Load()
            End If

        Else
            TopazTabletNonLCDLoad()
        End If
    End Sub

    ''' <summary>
    ''' Connects and checks that the state reads back as 1, showing a device error if not. It still
    ''' clears the tablet and sets event mask 3 in either case.
    ''' </summary>
    Private Sub TopazTabletNonLCDLoad()
        AxSigPlus1.TabletState = 1
        If AxSigPlus1.TabletState = 1 Then
        Else
            MessageBox.Show("Cant Find Signature Pad Device. Please Contact Customer Support. Error 112.")

        End If

        AxSigPlus1.ClearTablet()
        AxSigPlus1.SetEventEnableMask(3)
    End Sub

    ''' <summary>
    ''' Routes pen-down events to the handler for the detected LCD size; non-LCD pads and unmatched
    ''' sizes get no hot spot handling.
    ''' </summary>
    Private Sub AxSigPlus1_PenDown()

        If bUsingLCDScreen = False Then
        ElseIf SignatureLCDWidth = 240 And SignatureLCDHeight = 64 Then
            TopazTablet1X5PenDown()
        ElseIf SignatureLCDWidth = 240 And SignatureLCDHeight = 128 Then
            TopazTablet4X3PenDown()
        ElseIf SignatureLCDWidth = 320 And SignatureLCDHeight = 240 Then
            TopazTablet4X5PenDown()
        End If
    End Sub

    ''' <summary>
    ''' After a 5 ms pause, clears signature window 1 and re-enables events, then clears the window
    ''' a second time after the mask is set.
    ''' </summary>
    Private Sub AxSigPlus1_PenUp()
        System.Threading.Thread.Sleep(5)
        AxSigPlus1.ClearSigWindow(1)
        AxSigPlus1.SetEventEnableMask(3)
        AxSigPlus1.ClearSigWindow(1)
    End Sub

#Region "Topaz Tablet Version 3 - 320 X 240"

    ''' <summary>
    ''' Draws the 320x240 layout: the signing bitmap at y 98 and 80 high, CLEAR at x 15 and OK at x
    ''' 249 on row 80. It registers hot spot 2 over CLEAR (x 10, 53 wide) and hot spot 3 over OK (x
    ''' 247, 19 wide). The signature window starts at y 100 and is 72 high, inside the 98 to 178
    ''' band of the signing bitmap. The bitmap files must be in the application's startup folder.
    ''' </summary>
    Private Sub TopazTablet4X5Load()
        Dim pathString As String
        Dim SigBMP As System.Drawing.Bitmap
        Dim OkBMP As System.Drawing.Bitmap
        Dim ClearBMP As System.Drawing.Bitmap
        Dim PleaseBMP As System.Drawing.Bitmap

        pathString = System.Windows.Forms.Application.StartupPath + "\Sign4x5.bmp"
        SigBMP = New Bitmap(pathString)
        OkBMP = New Bitmap(System.Windows.Forms.Application.StartupPath + "\OK.bmp")
        ClearBMP = New Bitmap(System.Windows.Forms.Application.StartupPath + "\CLEAR.bmp")
        PleaseBMP = New Bitmap(System.Windows.Forms.Application.StartupPath + "\please.bmp")

        ' Old handles are released before new ones are made; the managed bitmaps are disposed
        ' right after, because only the handles are kept.
        DeleteHbitmaps(sign, ok, clear, please)
        sign = SigBMP.GetHbitmap() 'create Image of Signing Area
        ok = OkBMP.GetHbitmap() 'create Image of Ok Button
        clear = ClearBMP.GetHbitmap() 'create Image of Clear Button
        please = PleaseBMP.GetHbitmap() 'create Image of Please Sign Here 
        SigBMP.Dispose()
        OkBMP.Dispose()
        ClearBMP.Dispose()
        PleaseBMP.Dispose()
        AxSigPlus1.TabletState = 1  'Connect to Signature Tablet
        AxSigPlus1.LCDCaptureMode = 2

        AxSigPlus1.LCDRefresh(0, 0, 0, 320, 240) 'Clear all LCD Areas
        AxSigPlus1.LCDWriteBitmap(0, 2, 0, 98, 320, 80, sign.ToInt32)
        AxSigPlus1.LCDWriteBitmap(0, 2, 249, 80, 21, 12, ok.ToInt32)
        AxSigPlus1.LCDWriteBitmap(0, 2, 15, 80, 38, 11, clear.ToInt32)
        AxSigPlus1.KeyPadAddHotSpot(2, 1, 10, 80, 53, 17)
        AxSigPlus1.KeyPadAddHotSpot(3, 1, 247, 80, 19, 17)

        AxSigPlus1.ClearTablet()
        AxSigPlus1.LCDSetWindow(1, 100, 319, 72)
        AxSigPlus1.SetSigWindow(1, 1, 100, 319, 72)
        AxSigPlus1.SetEventEnableMask(3)
    End Sub

    Private Sub TopazTablet4X5PenDown()
        ' Each hot spot is checked by its own If, so the branches are independent; hot spot 0
        ' rebuilds the hot spot list and resets both windows.
        If AxSigPlus1.KeyPadQueryHotSpot(0) > 0 Then
            AxSigPlus1.ClearSigWindow(1)
            AxSigPlus1.LCDRefresh(1, 16, 45, 50, 15) 'Clear the button
            AxSigPlus1.LCDRefresh(2, 0, 0, 320, 240) 'Clear the signature area
            AxSigPlus1.ClearTablet()
            AxSigPlus1.KeyPadClearHotSpotList()
            AxSigPlus1.KeyPadAddHotSpot(2, 1, 10, 80, 53, 17)
            AxSigPlus1.KeyPadAddHotSpot(3, 1, 197, 80, 19, 17)
            AxSigPlus1.LCDSetWindow(1, 100, 319, 72)
            AxSigPlus1.SetSigWindow(1, 1, 100, 319, 72)

        End If

        ' Hot spot 1 blanks the pad, disconnects and calls Application.Exit, which ends the whole
        ' application, not just this form.
        If AxSigPlus1.KeyPadQueryHotSpot(1) > 0 Then
            AxSigPlus1.ClearSigWindow(1)
            AxSigPlus1.LCDRefresh(1, 200, 45, 20, 15) 'Clear the button
            AxSigPlus1.LCDCaptureMode = 1
            AxSigPlus1.LCDRefresh(0, 0, 0, 240, 64) 'Clear the screen
            AxSigPlus1.TabletState = 0
            Application.Exit()

        End If

        ' Hot spot 2, the CLEAR button, discards the captured points and redraws the signing area
        ' and both buttons.
        If AxSigPlus1.KeyPadQueryHotSpot(2) > 0 Then
            AxSigPlus1.ClearSigWindow(0)
            AxSigPlus1.LCDRefresh(1, 10, 76, 53, 17) 'Clear the button
            AxSigPlus1.LCDRefresh(2, 0, 0, 320, 240) 'Clear the screen
            AxSigPlus1.ClearTablet()
            AxSigPlus1.LCDWriteBitmap(0, 2, 0, 98, 320, 80, sign.ToInt32)
            AxSigPlus1.LCDWriteBitmap(0, 2, 249, 80, 21, 12, ok.ToInt32)
            AxSigPlus1.LCDWriteBitmap(0, 2, 15, 80, 38, 11, clear.ToInt32)

        End If

        ' Hot spot 3, the OK button, saves only when the pad holds at least one point: it
        ' disconnects, then runs the same save, cleanup, Populate and close sequence as
        ' pbSaveSignature_Click. With no points, it shows the please-sign image for 750 ms, which
        ' blocks the UI thread, then clears the tablet and redraws the layout.
        If AxSigPlus1.KeyPadQueryHotSpot(3) > 0 Then
            AxSigPlus1.ClearSigWindow(1)
            AxSigPlus1.LCDRefresh(1, 249, 78, 18, 14) 'Clear the button
            If AxSigPlus1.NumberOfTabletPoints > 0 Then
                AxSigPlus1.SigCompressionMode = 1
                AxSigPlus1.LCDCaptureMode = 1
                AxSigPlus1.LCDRefresh(0, 0, 0, 320, 240) 'Clear the screen
                AxSigPlus1.TabletState = 0
                SaveSignature(newFileName)
                viewer.Clear()
                System.IO.File.Delete(tempFileName)

                RaiseEvent Populate()

                Me.Close()
            Else
                AxSigPlus1.LCDRefresh(0, 0, 0, 320, 240) 'Clear all LCD Areas
                AxSigPlus1.LCDWriteBitmap(0, 2, 4, 20, 234, 21, please.ToInt32)
                System.Threading.Thread.Sleep(750)
                AxSigPlus1.ClearTablet()
                AxSigPlus1.LCDRefresh(2, 0, 0, 320, 240) 'Clear the signature area
                AxSigPlus1.LCDWriteBitmap(0, 2, 0, 98, 320, 80, sign.ToInt32)
                AxSigPlus1.LCDWriteBitmap(0, 2, 249, 80, 21, 12, ok.ToInt32)
                AxSigPlus1.LCDWriteBitmap(0, 2, 15, 80, 38, 11, clear.ToInt32)
            End If
        End If

        ' Signature window 1 is cleared on every pen-down, whichever hot spot was hit.
        AxSigPlus1.ClearSigWindow(1) 'clear bitmap signature

    End Sub

    Private Sub TopazTablet4X5Closing()
        AxSigPlus1.LCDRefresh(2, 0, 0, 320, 240) 'Clear the screen
    End Sub

#End Region

#Region "Topaz Tablet Version 0 - 240 X 64"

    ''' <summary>
    ''' Maps tablet coordinates 400 to 2400 across and 350 to 1050 down onto a 2000 by 700 logical
    ''' grid, the span of each range. The 240x64 layout puts the signing bitmap at y 20 and 45 high,
    ''' both buttons on row 4 with hot spots on row 5, and a 40-high signature window from y 22,
    ''' inside the 20 to 65 band.
    ''' </summary>
    Private Sub TopazTabelt1X5Load()
        Dim pathString As String
        Dim SigBMP As System.Drawing.Bitmap
        Dim OkBMP As System.Drawing.Bitmap
        Dim ClearBMP As System.Drawing.Bitmap
        Dim PleaseBMP As System.Drawing.Bitmap

        AxSigPlus1.TabletXStart = 400
        AxSigPlus1.TabletXStop = 2400
        AxSigPlus1.TabletYStart = 350
        AxSigPlus1.TabletYStop = 1050
        AxSigPlus1.TabletLogicalXSize = 2000
        AxSigPlus1.TabletLogicalYSize = 700

        pathString = System.Windows.Forms.Application.StartupPath + "\Sign1x5.bmp"
        SigBMP = New Bitmap(pathString)
        OkBMP = New Bitmap(System.Windows.Forms.Application.StartupPath + "\OK.bmp")
        ClearBMP = New Bitmap(System.Windows.Forms.Application.StartupPath + "\CLEAR.bmp")
        PleaseBMP = New Bitmap(System.Windows.Forms.Application.StartupPath + "\please.bmp")


        DeleteHbitmaps(sign, ok, clear, please)
        sign = SigBMP.GetHbitmap() 'create Image of Signing Area
        ok = OkBMP.GetHbitmap() 'create Image of Ok Button
        clear = ClearBMP.GetHbitmap() 'create Image of Clear Button
        please = PleaseBMP.GetHbitmap() 'create Image of Please Sign Here 
        SigBMP.Dispose()
        OkBMP.Dispose()
        ClearBMP.Dispose()
        PleaseBMP.Dispose()
        AxSigPlus1.TabletState = 1  'Connect to Signature Tablet
        AxSigPlus1.LCDCaptureMode = 2

        AxSigPlus1.LCDRefresh(0, 0, 0, 240, 64) 'Clear all LCD Areas
        AxSigPlus1.LCDWriteBitmap(0, 2, 0, 20, 240, 45, sign.ToInt32)
        AxSigPlus1.LCDWriteBitmap(0, 2, 207, 4, 21, 12, ok.ToInt32)
        AxSigPlus1.LCDWriteBitmap(0, 2, 15, 4, 38, 11, clear.ToInt32)
        AxSigPlus1.KeyPadAddHotSpot(2, 1, 10, 5, 53, 17)
        AxSigPlus1.KeyPadAddHotSpot(3, 1, 197, 5, 19, 17)
        AxSigPlus1.ClearTablet()
        AxSigPlus1.LCDSetWindow(0, 22, 238, 40)
        AxSigPlus1.SetSigWindow(1, 0, 22, 240, 40)
        AxSigPlus1.SetEventEnableMask(3)
    End Sub

    ''' <summary>
    ''' Same hot spot flow as TopazTablet4X5PenDown, using the 240x64 layout's coordinates when
    ''' redrawing the bitmaps and re-registering hot spots.
    ''' </summary>
    Private Sub TopazTablet1X5PenDown()

        If AxSigPlus1.KeyPadQueryHotSpot(0) > 0 Then
            AxSigPlus1.ClearSigWindow(1)
            AxSigPlus1.LCDRefresh(1, 16, 45, 50, 15) 'Clear the button
            AxSigPlus1.LCDRefresh(2, 0, 0, 240, 64) 'Clear the signature area
            AxSigPlus1.ClearTablet()
            AxSigPlus1.KeyPadClearHotSpotList()
            AxSigPlus1.KeyPadAddHotSpot(2, 1, 10, 5, 53, 17)
            AxSigPlus1.KeyPadAddHotSpot(3, 1, 197, 5, 19, 17)
            AxSigPlus1.LCDSetWindow(0, 22, 238, 40)
            AxSigPlus1.SetSigWindow(1, 0, 22, 240, 40)


        End If

        If AxSigPlus1.KeyPadQueryHotSpot(1) > 0 Then
            AxSigPlus1.ClearSigWindow(1)
            AxSigPlus1.LCDRefresh(1, 200, 45, 20, 15) 'Clear the button
            AxSigPlus1.LCDCaptureMode = 1
            AxSigPlus1.LCDRefresh(0, 0, 0, 240, 64) 'Clear the screen
            AxSigPlus1.TabletState = 0
            Application.Exit()
        End If

        If AxSigPlus1.KeyPadQueryHotSpot(2) > 0 Then
            AxSigPlus1.ClearSigWindow(0)
            AxSigPlus1.LCDRefresh(1, 10, 0, 53, 17) 'Clear the button
            AxSigPlus1.LCDRefresh(2, 0, 0, 240, 64) 'Clear the screen
            AxSigPlus1.ClearTablet()
            AxSigPlus1.LCDWriteBitmap(0, 2, 0, 20, 240, 45, sign.ToInt32)
            AxSigPlus1.LCDWriteBitmap(0, 2, 207, 4, 21, 12, ok.ToInt32)
            AxSigPlus1.LCDWriteBitmap(0, 2, 15, 4, 38, 11, clear.ToInt32)

        End If

        If AxSigPlus1.KeyPadQueryHotSpot(3) > 0 Then
            AxSigPlus1.ClearSigWindow(1)
            AxSigPlus1.LCDRefresh(1, 210, 3, 14, 14) 'Clear the button
            ' As on the other layouts, OK needs at least one captured point before the form is
            ' saved and closed.
            If AxSigPlus1.NumberOfTabletPoints > 0 Then
                AxSigPlus1.SigCompressionMode = 1
                AxSigPlus1.LCDCaptureMode = 1
                AxSigPlus1.LCDRefresh(0, 0, 0, 240, 64) 'Clear the screen
                AxSigPlus1.TabletState = 0
                SaveSignature(newFileName)
                viewer.Clear()
                System.IO.File.Delete(tempFileName)

                RaiseEvent Populate()

                Me.Close()
            Else
                AxSigPlus1.LCDRefresh(0, 0, 0, 240, 64) 'Clear all LCD Areas
                AxSigPlus1.LCDWriteBitmap(0, 2, 4, 20, 234, 21, please.ToInt32)
                System.Threading.Thread.Sleep(750)
                AxSigPlus1.ClearTablet()
                AxSigPlus1.LCDRefresh(2, 0, 0, 240, 64) 'Clear the signature area
                AxSigPlus1.LCDWriteBitmap(0, 2, 0, 20, 240, 45, sign.ToInt32)
                AxSigPlus1.LCDWriteBitmap(0, 2, 207, 4, 21, 12, ok.ToInt32)
                AxSigPlus1.LCDWriteBitmap(0, 2, 15, 4, 38, 11, clear.ToInt32)
            End If
        End If

        AxSigPlus1.ClearSigWindow(1) 'clear bitmap signature

    End Sub

    Private Sub TopazTablet1X5Closing()
        AxSigPlus1.LCDRefresh(1, 10, 0, 53, 17) 'clear button before reset class or program
        AxSigPlus1.LCDRefresh(2, 0, 0, 240, 64) 'Clear the screen
    End Sub

#End Region


#Region "Topaz Tablet Version 1 - 240 X 128"

    ''' <summary>
    ''' Draws the 240x128 layout: the signing bitmap from y 50 and 65 high, the buttons on row 34
    ''' with hot spots on row 35, and a signature window from y 53 that is 57 high, inside the 50 to
    ''' 115 band.
    ''' </summary>
    Private Sub TopazTablet4X3Load()
        Dim pathString As String
        Dim SigBMP As System.Drawing.Bitmap

        Dim OkBMP As System.Drawing.Bitmap
        Dim ClearBMP As System.Drawing.Bitmap
        Dim PleaseBMP As System.Drawing.Bitmap

        pathString = System.Windows.Forms.Application.StartupPath + "\Sign4x3.bmp"
        SigBMP = New Bitmap(pathString)

        OkBMP = New Bitmap(System.Windows.Forms.Application.StartupPath + "\OK.bmp")
        ClearBMP = New Bitmap(System.Windows.Forms.Application.StartupPath + "\CLEAR.bmp")
        PleaseBMP = New Bitmap(System.Windows.Forms.Application.StartupPath + "\please.bmp")

        DeleteHbitmaps(sign, ok, clear, please)
        sign = SigBMP.GetHbitmap() 'create Image of Signing Area

        ok = OkBMP.GetHbitmap() 'create Image of Ok Button
        clear = ClearBMP.GetHbitmap() 'create Image of Clear Button
        please = PleaseBMP.GetHbitmap() 'create Image of Please Sign Here 
        SigBMP.Dispose()
        OkBMP.Dispose()
        ClearBMP.Dispose()
        PleaseBMP.Dispose()
        AxSigPlus1.TabletState = 1  'Connect to Signature Tablet
        AxSigPlus1.LCDCaptureMode = 2

        AxSigPlus1.LCDRefresh(0, 0, 0, 240, 128) 'Clear all LCD Areas
        AxSigPlus1.LCDWriteBitmap(0, 2, 0, 50, 240, 65, sign.ToInt32)
        AxSigPlus1.LCDWriteBitmap(0, 2, 207, 34, 21, 12, ok.ToInt32)
        AxSigPlus1.LCDWriteBitmap(0, 2, 15, 34, 38, 11, clear.ToInt32)
        AxSigPlus1.KeyPadAddHotSpot(2, 1, 10, 35, 53, 17)
        AxSigPlus1.KeyPadAddHotSpot(3, 1, 197, 35, 19, 17)
        AxSigPlus1.ClearTablet()
        AxSigPlus1.LCDSetWindow(1, 53, 238, 57)
        AxSigPlus1.SetSigWindow(1, 1, 53, 240, 57)
        AxSigPlus1.SetEventEnableMask(3)
    End Sub

    ''' <summary>
    ''' Mirrors the other pen-down handlers for the 240x128 layout, with its button rows at 34 and
    ''' 35.
    ''' </summary>
    Private Sub TopazTablet4X3PenDown()
        If AxSigPlus1.KeyPadQueryHotSpot(0) > 0 Then
            AxSigPlus1.ClearSigWindow(1)

            AxSigPlus1.LCDRefresh(1, 16, 45, 50, 15) 'Clear the button
            AxSigPlus1.LCDRefresh(2, 0, 0, 240, 128) 'Clear the signature area
            AxSigPlus1.ClearTablet()
            AxSigPlus1.KeyPadClearHotSpotList()
            AxSigPlus1.KeyPadAddHotSpot(2, 1, 10, 35, 53, 17)
            AxSigPlus1.KeyPadAddHotSpot(3, 1, 197, 35, 19, 17)
            AxSigPlus1.LCDSetWindow(1, 53, 238, 57)
            AxSigPlus1.SetSigWindow(1, 1, 53, 240, 57)


        End If

        If AxSigPlus1.KeyPadQueryHotSpot(1) > 0 Then
            AxSigPlus1.ClearSigWindow(1)
            AxSigPlus1.LCDRefresh(1, 200, 45, 20, 15) 'Clear the button
            AxSigPlus1.LCDCaptureMode = 1
            AxSigPlus1.LCDRefresh(0, 0, 0, 240, 128) 'Clear the screen
            AxSigPlus1.TabletState = 0
            Application.Exit()

        End If

        If AxSigPlus1.KeyPadQueryHotSpot(2) > 0 Then
            AxSigPlus1.ClearSigWindow(0)
            AxSigPlus1.LCDRefresh(1, 10, 31, 53, 17) 'Clear the button
            AxSigPlus1.LCDRefresh(2, 0, 0, 240, 128) 'Clear the screen
            AxSigPlus1.ClearTablet()
            AxSigPlus1.LCDWriteBitmap(0, 2, 0, 50, 240, 65, sign.ToInt32)
            AxSigPlus1.LCDWriteBitmap(0, 2, 207, 34, 21, 12, ok.ToInt32)
            AxSigPlus1.LCDWriteBitmap(0, 2, 15, 34, 38, 11, clear.ToInt32)

        End If

        If AxSigPlus1.KeyPadQueryHotSpot(3) > 0 Then
            AxSigPlus1.ClearSigWindow(1)
            AxSigPlus1.LCDRefresh(1, 210, 32, 17, 17) 'Clear the button
            If AxSigPlus1.NumberOfTabletPoints > 0 Then
                AxSigPlus1.SigCompressionMode = 1
                AxSigPlus1.LCDCaptureMode = 1
                AxSigPlus1.LCDRefresh(0, 0, 0, 240, 128) 'Clear the screen
                AxSigPlus1.TabletState = 0

                SaveSignature(newFileName)
                viewer.Clear()
                System.IO.File.Delete(tempFileName)

                RaiseEvent Populate()

                Me.Close()

            Else
                AxSigPlus1.LCDRefresh(0, 0, 0, 240, 128) 'Clear all LCD Areas
                AxSigPlus1.LCDWriteBitmap(0, 2, 4, 20, 234, 21, please.ToInt32)
                System.Threading.Thread.Sleep(750)
                AxSigPlus1.ClearTablet()
                AxSigPlus1.LCDRefresh(2, 0, 0, 240, 128) 'Clear the signature area
                AxSigPlus1.LCDWriteBitmap(0, 2, 0, 50, 240, 65, sign.ToInt32)
                AxSigPlus1.LCDWriteBitmap(0, 2, 207, 34, 21, 12, ok.ToInt32)
                AxSigPlus1.LCDWriteBitmap(0, 2, 15, 34, 38, 11, clear.ToInt32)
            End If
        End If

        AxSigPlus1.ClearSigWindow(1) 'clear bitmap signature

    End Sub

    Private Sub TopazTablet4X3Closing()
        AxSigPlus1.LCDRefresh(2, 0, 0, 240, 128) 'Clear the screen
    End Sub


#End Region

#End Region

#End Region

#Region "Functions"

    ''' <summary>
    ''' Renders the pad's captured signature as an image 167 by 50 with pen width 3 and
    ''' justification settings. It then reads the rendered bytes from the control's buffer, closes
    ''' the buffer and decodes the bytes into an Image. UsePDFTechLibs stretches that image to the
    ''' signature field's box.
    ''' </summary>
    Private Function GetSignaturePadImage() As System.Drawing.Image

        AxSigPlus1.ImageFileFormat = 0 'Set the file type of the bitmap to save.
        AxSigPlus1.ImageXSize = 167 'Set the x-size of the signature.
        AxSigPlus1.ImageYSize = 50 'Set the y-size of the signature.
        AxSigPlus1.ImagePenWidth = 3 'Set the width of the pen for the signature.
        AxSigPlus1.SetAntiAliasParameters(0, 600, 700)

        AxSigPlus1.JustifyX = 5 'Justify the signature.
        AxSigPlus1.JustifyY = 5 'Justify the signature.
        AxSigPlus1.JustifyMode = 5 'Justify the signature.

        AxSigPlus1.BitMapBufferWrite() 'Write the bitmap to the internal buffer. 
        Dim bitmapData() As Byte
        Dim bufsize As Long
        Dim bmp As System.Drawing.Image

        bufsize = AxSigPlus1.BitMapBufferSize() 'Get the bitmap buffer size so we can set the array size. 
        ReDim bitmapData(CType(bufsize, Integer)) 'Set the array size. 
        bitmapData = AxSigPlus1.GetBitmapBufferBytes() 'Get the bitmap bytes and save them in the data array. 
        AxSigPlus1.BitMapBufferClose() 'Close the bitmap buffer. 
        ' The stream is not disposed here, because an Image made by FromStream needs its stream
        ' for as long as the image is in use.
        Dim nmstrm As New System.IO.MemoryStream(bitmapData) 'Save our data to memory so we can put it into our picture box control. 
        bmp = Bitmap.FromStream(nmstrm) 'Converts a stream into the picture box's format. 
        Return bmp
    End Function

#End Region

End Class
