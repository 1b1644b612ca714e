' Collects a patient's signature for the procedures or treatments of one visit and stores it
' against that visit in visit_biometrics. The constructor fills the fgProcedures grid, either from
' the caller's charges grid or from the database. LoadComplete then picks a capture path from
' gCaptureSignatureOnScreen: ink on the ipMisc1 control, or the AxSigPlus1 signature pad. For a
' pad with an LCD, the loader that matches the reported LCD size pages the procedure list onto the
' pad. The matching PenDown handler then drives the Next, Back, clear and accept hotspots until an
' accepted signature string lands in SigStringText. SaveComplete, and Closing on request, pass
' that string to SaveSignature, which inserts or updates the visit's row; for on-screen ink it
' stores a scaled JPEG screenshot instead.
Imports melralin.solutions.globals
Imports melralin.solutions.swdbhelper

''' <summary>
''' Inherits the standard save form, sets bManualSave, and overrides LoadComplete, ValidateForm and
''' SaveComplete to carry out its own loading, checking and saving steps.
''' </summary>
Public Class PatientProcedureSignatures
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave
    ''' <summary>
    ''' Set only when a post_signature_settings row has show_cpt_code = "Y". The LCD loaders then
    ''' prefix each listed line with the code or the alternate code.
    ''' </summary>
    Private bShowCptCode As Boolean
    ''' <summary>
    ''' Becomes True only after SaveSignature's database command runs without an exception. Closing
    ''' reads it to decide whether to warn about an unsaved signature.
    ''' </summary>
    Private bSaved As Boolean


    Private PatientId As Integer
    Private VisitId As Integer
    Private PatientName As String
    ''' <summary>
    ''' Compared in Populate. "PatientPayment" copies rows from the caller's charges grid; any other
    ''' value reads the visit's charges or treatments from the database.
    ''' </summary>
    Private WindowCalledFrom As String
    ''' <summary>
    ''' True only for a pad whose TabletModelNumber is above zero. It selects the paged LCD flow,
    ''' hides btnClear and makes PenUp skip its Save check.
    ''' </summary>
    Private bUsingLCDScreen As Boolean

    ''' <summary>
    ''' Holds the pad's signature string. LCD pads fill it when the accept hotspot is pressed with
    ''' ink present; non-LCD pads fill it in SaveComplete. Closing treats a non-empty value as a
    ''' signature that may still need saving.
    ''' </summary>
    Private SigStringText As String = ""
    ''' <summary>
    ''' Index into aScreens of the list page shown on the pad. A value equal to aScreens.Count means
    ''' the consent and signing screen is showing. Next adds one and Back subtracts one.
    ''' </summary>
    Private CurrentScreen As Integer = 0
    ''' <summary>
    ''' List of pages, each an ArrayList of already-truncated text lines. The 4X5 and 4X3 loaders
    ''' build it from fgProcedures, and their PenDown handlers read it back.
    ''' </summary>
    Private aScreens As New ArrayList
    ''' <summary>
    ''' The caller's charges grid. Only Populate's "PatientPayment" case reads it, using the
    ''' colUnits, colCode, colAltCode and colDescription columns.
    ''' </summary>
    Private fgCharges As C1.Win.C1FlexGrid.C1FlexGrid

    ''' <summary>
    ''' Filled from the pad's reported LCD size. The pairs 240x64, 240x128 and 320x240 each select
    ''' their own load, pen-down and closing code; any other size gets none of them.
    ''' </summary>
    Private SignatureLCDWidth As Short
    Private SignatureLCDHeight As Short

    ''' <summary>
    ''' Text lines from post_signature_settings drawn on the pad's LCD: instructions above the list
    ''' pages, consent lines above the signing area, and post messages after an accepted signature.
    ''' </summary>
    Private InstructionString1 As String
    Private InstructionString2 As String
    Private SignConsentString1 As String
    Private SignConsentString2 As String
    Private SignConsentString3 As String
    Private PostMessage1 As String
    Private PostMessage2 As String
    Private PostMessage3 As String

    ''' <summary>
    ''' Either "Procedures:" or "Treatments:", set by Populate and drawn above every list page on
    ''' the LCD.
    ''' </summary>
    Private ListTitle As String

    ''' <summary>
    ''' GDI bitmap handles created with GetHbitmap by the loaders and passed to LCDWriteBitmap as
    ''' 32-bit integers. ReleaseLCDBitmaps hands them to DeleteHbitmaps and resets them to zero when
    ''' the form closes.
    ''' </summary>
    Private sign As IntPtr
    Private ok As IntPtr
    Private clear As IntPtr
    Private please As IntPtr

    ''' <summary>
    ''' Screenshot of ipMisc1 taken by SaveSignature on the on-screen path, before it is scaled and
    ''' stored.
    ''' </summary>
    Private CombinedImage As Image

    ''' <summary>
    ''' String constants naming calling screens. Populate compares WindowCalledFrom against the same
    ''' "PatientPayment" text as a literal.
    ''' </summary>
    Public Structure CWScreens
        Const ShowVisits As String = "ShowVisits"
        Const PatientPayment As String = "PatientPayment"
        Const PatientSignature As String = "PatientSignature"
    End Structure

    ''' <summary>
    ''' pnVisitID keys every query and the saved row. fgChargesList is kept only for Populate's
    ''' "PatientPayment" case.
    ''' </summary>
    Public Sub New(ByVal pnPatientId As Integer, ByVal pnVisitID As Integer, ByVal psPatientName As String, ByVal psWindowCalledFrom As String, ByVal fgChargesList As C1.Win.C1FlexGrid.C1FlexGrid)
        MyBase.New()
        InitializeComponent()
        bManualSave = True
        PatientName = psPatientName
        PatientId = pnPatientId
        VisitId = pnVisitID
        WindowCalledFrom = psWindowCalledFrom
        txtPatientName.Text = PatientName
        fgCharges = fgChargesList
        ' Fills fgProcedures and ListTitle, which the LCD loaders later page onto the pad.
        Populate()

        ' With on-screen capture the pad control is taken off the form, leaving only the ipMisc1
        ' ink path in view.
        If melralin.solutions.globals.swglobals.gCaptureSignatureOnScreen = True Then Me.Controls.Remove(Me.AxSigPlus1)
    End Sub

#Region "Begin Custom SubPrograms"

    ''' <summary>
    ''' Sets up the capture path chosen by gCaptureSignatureOnScreen. On-screen ink uses ipMisc1
    ''' directly on a tablet PC and goes through an InkOverlay otherwise. ValidateForm,
    ''' btnClear_Click and Closing branch on the same flag, so each reads strokes from the same
    ''' object set up here. For a pad, it disables Save, reads the model and LCD size, loads the LCD
    ''' text settings, and hands off to the loader for that size or to the non-LCD loader.
    ''' </summary>
    Public Overrides Function LoadComplete(ByVal bnew As Boolean) As Boolean
        Me.ZTableName = "XXX"

        If melralin.solutions.globals.swglobals.gCaptureSignatureOnScreen = True Then
            Me.AxSigPlus1.Visible = False
            Me.ipMisc1.Visible = True
            If melralin.solutions.globals.swglobals.gRunningOnTabletPC = True Then
                Me.ipMisc1.InkEnabled = True
            Else
                'found a microsoft fix to allow the save icon to work
                Me.ipMisc1._inkOverlay = New Microsoft.Ink.InkOverlay(Me.ipMisc1.Handle)
                Me.ipMisc1._inkOverlay.Ink = Me.inkForm
                Me.ipMisc1._inkOverlay.Enabled = True
            End If
        Else
            ' Save stays disabled until EnableSaveButton is called after ink is recorded: by PenUp
            ' for a non-LCD pad, or by the accept hotspot for an LCD pad.
            Me.DisableSaveButton()
            lblInstructions.Text = "Please sign the signature pad with the pen and click OK"

            Me.AxSigPlus1.Visible = True
            Me.ipMisc1.Visible = False
            ' The pad is switched on only around the model and LCD-size reads and switched off
            ' again afterward. The chosen loader switches it back on.
            Me.AxSigPlus1.TabletState = 1

            If Me.AxSigPlus1.TabletModelNumber > 0 Then
                'This tablet is a model with an LCD
                bUsingLCDScreen = True
                Me.btnClear.Visible = False
                ' SplitInteger receives GetLCDSize's result together with the two size fields that
                ' the width and height tests below compare.
                melralin.solutions.globals.swglobals.SplitInteger(Me.AxSigPlus1.GetLCDSize(), SignatureLCDWidth, SignatureLCDHeight)
            End If
            Me.AxSigPlus1.TabletState = 0
            If bUsingLCDScreen = True Then
                ' Only LCD pads read these settings, since only the LCD screens draw them.
                Dim sSQL As String = "select opening_instructions1, opening_instructions2, terms_and_agreements1,terms_and_agreements2,show_cpt_code,  post_message1, post_message2, post_message3  from post_signature_settings"
                Dim dr As SqlClient.SqlDataReader = dbHelper.ExecuteReader(melralin.solutions.globals.swglobals.gDBConnection1, CommandType.Text, sSQL)
                ' Every row is read, and later rows overwrite earlier ones, while bShowCptCode can
                ' only turn on. With no rows the text fields stay unset, SignConsentString3
                ' included.
                Do While dr.Read
                    InstructionString1 = swglobals.sNullToEmpty(dr("opening_instructions1"))
                    InstructionString2 = swglobals.sNullToEmpty(dr("opening_instructions2"))
                    SignConsentString1 = swglobals.sNullToEmpty(dr("terms_and_agreements1"))
                    SignConsentString2 = swglobals.sNullToEmpty(dr("terms_and_agreements2"))
                    PostMessage1 = swglobals.sNullToEmpty(dr("post_message1"))
                    PostMessage2 = swglobals.sNullToEmpty(dr("post_message2"))
                    PostMessage3 = swglobals.sNullToEmpty(dr("post_message3"))
                    If swglobals.sNullToEmpty(dr("show_cpt_code")) = "Y" Then bShowCptCode = True
                    SignConsentString3 = "Please Sign Here:"
                Loop
                dr.Close()

                ' An exact size match picks the layout. For example, an LCD reporting 320 by 240
                ' gets the paged 4X5 layout with ten lines per page. A size that matches none of
                ' the three loads nothing onto the LCD.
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


        End If

    End Function

    ''' <summary>
    ''' A non-LCD pad has no accept hotspot, so its signature string is read from the pad at save
    ''' time; LCD pads already stored it in SigStringText on accept. On the on-screen path
    ''' SaveSignature ignores the string and saves a screenshot instead. Returns True whatever the
    ''' save outcome.
    ''' </summary>
    Public Overrides Function SaveComplete() As Boolean

        'The Clear All button saves a clearall command to the client side SigString so we
        'save this String we've been keeping track of
        If Not bUsingLCDScreen And melralin.solutions.globals.swglobals.gCaptureSignatureOnScreen = False Then
            AxSigPlus1.SigCompressionMode = 1
            ' Replaces any earlier value with what the pad holds right now.
            SigStringText = AxSigPlus1.SigString
        End If
        SaveSignature(SigStringText)
        Return True
    End Function

    ''' <summary>
    ''' Only on-screen capture is checked. When the ink object in use holds no strokes, an error
    ''' message is added. The function itself returns True in every case.
    ''' </summary>
    Public Overrides Function ValidateForm() As Boolean
        If melralin.solutions.globals.swglobals.gCaptureSignatureOnScreen = True Then
            If melralin.solutions.globals.swglobals.gRunningOnTabletPC = True Then
                If Me.ipMisc1.Ink.Strokes.Count <= 0 Then Me.AddErrorMessage("Please sign the screen before trying to Save")
            Else
                If Me.ipMisc1._inkOverlay.Ink.Strokes.Count <= 0 Then Me.AddErrorMessage("Please sign the screen before trying to Save")
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Pen-down events drive the LCD screens' hotspots. Non-LCD pads ignore them, and the LCD size
    ''' routes each event to the handler that pairs with the loader that built the current screen.
    ''' </summary>
    Private Sub AxSigPlus1_PenDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxSigPlus1.PenDown
        If Not bUsingLCDScreen Then Exit Sub
        If SignatureLCDWidth = 240 And SignatureLCDHeight = 64 Then
            TopazTablet1X5PenDown()
        ElseIf SignatureLCDWidth = 240 And SignatureLCDHeight = 128 Then
            TopazTablet4X3PenDown()
        ElseIf SignatureLCDWidth = 320 And SignatureLCDHeight = 240 Then
            TopazTablet4X5PenDown()
        End If
    End Sub

    ''' <summary>
    ''' For a non-LCD pad, Save becomes available once the pad holds at least one point. The
    ''' clearing and event-mask calls below run for every pad type.
    ''' </summary>
    Private Sub AxSigPlus1_PenUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxSigPlus1.PenUp
        If Not bUsingLCDScreen Then
            If AxSigPlus1.NumberOfTabletPoints() > 0 Then
                Me.EnableSaveButton()
            End If
        End If

        System.Threading.Thread.Sleep(5)
        AxSigPlus1.ClearSigWindow(1)
        AxSigPlus1.SetEventEnableMask(3)


        AxSigPlus1.ClearSigWindow(1)
    End Sub

    ''' <summary>
    ''' Checks for an unsaved signature before the form closes. With on-screen capture, the tablet
    ''' and non-tablet branches behave alike: answering No cancels the close. The pad path instead
    ''' offers to save and never cancels; it then resets the pad and frees the LCD bitmap handles.
    ''' </summary>
    Private Sub Signature_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If melralin.solutions.globals.swglobals.gCaptureSignatureOnScreen = True Then
            If melralin.solutions.globals.swglobals.gRunningOnTabletPC = True Then
                If Not bSaved Then
                    If MessageBox.Show("Are you sure you wish to close this window? The Patient Signature has not been saved yet.", "Validation", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                        e.Cancel = True
                    End If
                End If
            Else
                If Not bSaved Then
                    If MessageBox.Show("Are you sure you wish to close this window? The Patient Signature has not been saved yet.", "Validation", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                        e.Cancel = True
                    End If
                End If
            End If

        Else
            ' For a non-LCD pad, SigStringText is filled only in SaveComplete, so this prompt
            ' appears there only when that save did not succeed. LCD pads reach it once a
            ' signature has been accepted on the pad but not saved.
            If SigStringText <> "" And Not bSaved = True Then
                If MessageBox.Show("Are you sure? The Patient Signature has not been saved yet. Would you like to save it now?" _
                     , "Validation", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    SaveSignature(SigStringText)
                End If
            End If
            ' Pad teardown runs whether or not the user chose to save.
            AxSigPlus1.ClearSigWindow(0)
            If bUsingLCDScreen Then
                If SignatureLCDWidth = 240 And SignatureLCDHeight = 64 Then
                    TopazTablet1X5Closing()
                ElseIf SignatureLCDWidth = 240 And SignatureLCDHeight = 128 Then
                    TopazTablet4X3Closing()
                ElseIf SignatureLCDWidth = 320 And SignatureLCDHeight = 240 Then
                    TopazTablet4X5Closing()
                End If
            End If
            AxSigPlus1.ClearTablet()
            AxSigPlus1.TabletState = 0
            ' Runs on every pad close, including non-LCD pads whose handles were never set and are
            ' still zero.
            ReleaseLCDBitmaps()
        End If
    End Sub

    ''' <summary>
    ''' Passes the four handles to DeleteHbitmaps, then zeroes the fields so that no stale handle
    ''' values remain for a later call.
    ''' </summary>
    Private Sub ReleaseLCDBitmaps()
        DeleteHbitmaps(sign, ok, clear, please)
        sign = IntPtr.Zero
        ok = IntPtr.Zero
        clear = IntPtr.Zero
        please = IntPtr.Zero
    End Sub

    ''' <summary>
    ''' Clears ink from whichever object holds it: ipMisc1.Ink on a tablet PC, the overlay's Ink
    ''' otherwise. Ink collection is turned off around DeleteStrokes, turned back on, and the
    ''' control is repainted. For a pad it clears the pad; LCD pads hide this button and use their
    ''' own clear hotspot.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        If melralin.solutions.globals.swglobals.gCaptureSignatureOnScreen = True Then
            If melralin.solutions.globals.swglobals.gRunningOnTabletPC = True Then
                Me.ipMisc1.InkEnabled = False
                Me.ipMisc1.Ink.DeleteStrokes()
                Me.ipMisc1.InkEnabled = True
                Me.ipMisc1.Refresh()
            Else
                Me.ipMisc1._inkOverlay.Enabled = False
                Me.ipMisc1._inkOverlay.Ink.DeleteStrokes()
                Me.ipMisc1._inkOverlay.Enabled = True
                Me.ipMisc1.Refresh()
            End If
        Else
            AxSigPlus1.ClearTablet()
        End If

    End Sub

    ''' <summary>
    ''' Upserts the visit's visit_biometrics row keyed on VisitId. When no row exists it inserts one
    ''' with kvisit_id 0, row_version 1 and both dates from dbo.offsetdate(gTimeOffset); otherwise
    ''' it updates the signature column and update_dt. On-screen ink goes to post_signature_image as
    ''' a JPEG, and pad signatures go to post_treatment_signature as text. On an exception a message
    ''' is shown and bSaved stays False.
    ''' </summary>
    Private Sub SaveSignature(ByVal SignatureText As String)
        Dim sSQL As String

        Dim oCommand As SqlClient.SqlCommand
        If melralin.solutions.globals.swglobals.gCaptureSignatureOnScreen = True Then
            CombinedImage = melralin.solutions.globals.swglobals.CreateScreenshot3(Me.ipMisc1)
            Dim scaleFactor As Single = 1.0F
            Dim memoryStream As New System.IO.MemoryStream()
            Try
                ' Stored images are cut to 30 percent per side. For example, a 600 by 200 capture
                ' becomes a 180 by 60 bitmap, with CInt rounding sizes that do not divide evenly.
                scaleFactor = 0.3F
                sSQL = "if not exists (select * from visit_biometrics where visit_id = " & Me.VisitId.ToString & ")"
                sSQL &= " begin "
                sSQL &= " insert into visit_biometrics (visit_id, kvisit_id, post_signature_image, create_dt, row_version, update_dt) values (" & _
                Me.VisitId.ToString & ",0, @pic, dbo.offsetdate(" & melralin.solutions.globals.swglobals.gTimeOffset.ToString & "), 1, dbo.offsetdate(" & melralin.solutions.globals.swglobals.gTimeOffset.ToString & ") )"
                sSQL &= " end "
                sSQL &= " else begin "

                sSQL &= " update visit_biometrics set post_signature_image= @pic, update_dt = dbo.offsetdate(" & melralin.solutions.globals.swglobals.gTimeOffset.ToString & ") "
                sSQL &= " where visit_id=" & Me.VisitId.ToString & " "
                sSQL &= " end "
                Dim bmp As Image = New Bitmap(CombinedImage, CInt(CombinedImage.Width * scaleFactor), CInt(CombinedImage.Height * scaleFactor))
                bmp.Save(memoryStream, System.Drawing.Imaging.ImageFormat.Jpeg)
                Dim bmpBytes As Byte() = memoryStream.GetBuffer
                memoryStream.Close()

                oCommand = New SqlClient.SqlCommand(sSQL, melralin.solutions.globals.swglobals.gDBConnection1)
                ' The image bytes travel as the SqlDbType.Image parameter @pic, which both the
                ' insert and the update branch use.
                oCommand.Parameters.Add(New SqlClient.SqlParameter("@pic", SqlDbType.Image)).Value = bmpBytes
                oCommand.ExecuteNonQuery()
                bSaved = True
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show("There was a problem saving the signature.")
                System.Windows.Forms.MessageBox.Show(ex.ToString)
            End Try
        Else
            ' signature_text is inserted as null; only post_treatment_signature receives the pad
            ' string.
            sSQL = "if not exists (select * from visit_biometrics where visit_id = " & Me.VisitId.ToString & ")"
            sSQL &= " begin "
            sSQL &= " insert into visit_biometrics (visit_id, kvisit_id, signature_text, post_treatment_signature, create_dt, row_version, update_dt) values (" & _
            Me.VisitId.ToString & ",0, null, @sig, dbo.offsetdate(" & melralin.solutions.globals.swglobals.gTimeOffset.ToString & "), 1, dbo.offsetdate(" & melralin.solutions.globals.swglobals.gTimeOffset.ToString & ") )"
            sSQL &= " end "
            sSQL &= " Else begin "

            sSQL &= " update visit_biometrics set post_treatment_signature= @sig, update_dt = dbo.offsetdate(" & melralin.solutions.globals.swglobals.gTimeOffset.ToString & ") "
            sSQL &= " where visit_id=" & Me.VisitId.ToString & " "
            sSQL &= " end "

            Try
                oCommand = New SqlClient.SqlCommand(sSQL, melralin.solutions.globals.swglobals.gDBConnection1)
                ' A Nothing signature is stored as an empty string.
                oCommand.Parameters.AddWithValue("@sig", If(SignatureText, ""))
                oCommand.ExecuteNonQuery()
                bSaved = True
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show("There was a problem saving the signature.")
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds fgProcedures below its header row with code, alternate code and description
    ''' columns. Each charge is repeated once per unit: a charge with 3 units becomes three
    ''' identical rows, while 0 units adds no row but still counts as a charge. Without charges, the
    ''' visit's distinct treatment descriptions are listed instead and the two code columns are
    ''' hidden.
    ''' </summary>
    Private Sub Populate()
        Dim oRow As C1.Win.C1FlexGrid.Row
        Dim iCount As Integer = 0
        Dim bCharges As Boolean = False

        ' Keeps row 0, the header, and removes all other rows so the grid is rebuilt rather than
        ' appended to.
        Me.fgProcedures.Rows.RemoveRange(1, Me.fgProcedures.Rows.Count - 1)
        Select Case WindowCalledFrom
            Case "PatientPayment"
                For Each oRowChg As C1.Win.C1FlexGrid.Row In Me.fgCharges.Rows
                    ' Index 0 is the caller grid's header row.
                    If oRowChg.Index > 0 Then
                        bCharges = True
                        iCount = CInt(oRowChg("colUnits"))
                        For x As Integer = 1 To iCount
                            oRow = Me.fgProcedures.Rows.Add
                            Me.fgProcedures(oRow.Index, 0) = CStr(oRowChg("colCode"))
                            Me.fgProcedures(oRow.Index, 1) = CStr(oRowChg("colAltCode"))
                            Me.fgProcedures(oRow.Index, 2) = CStr(oRowChg("colDescription"))
                        Next
                    End If
                Next
            Case Else
                ' Database charges carry no alternate code, so column 1 is left empty for them.
                Dim sSQL As String = "select cpt_code, description, item_count from phys_exam_charges a, cpt_codes b where visit_id =" & Me.VisitId.ToString & " and a.cpt_code_id = b.cpt_code_id"
                Dim dr As SqlClient.SqlDataReader = dbHelper.ExecuteReader(melralin.solutions.globals.swglobals.gDBConnection1, CommandType.Text, sSQL)
                Do While dr.Read
                    bCharges = True
                    iCount = CInt(dr("item_count"))
                    For x As Integer = 1 To iCount
                        oRow = Me.fgProcedures.Rows.Add
                        Me.fgProcedures(oRow.Index, 0) = melralin.solutions.globals.swglobals.sNullToEmpty(dr("cpt_code"))
                        Me.fgProcedures(oRow.Index, 1) = ""
                        Me.fgProcedures(oRow.Index, 2) = melralin.solutions.globals.swglobals.sNullToEmpty(dr("description"))
                    Next
                Loop
                dr.Close()
                ' Treatments are consulted only on the database path. A "PatientPayment" caller
                ' whose grid has only a header row ends with an empty list titled "Treatments:".
                If bCharges = False Then
                    sSQL = "select distinct description from phys_exam_daily_treatments_detail a, treatments b where visit_id = " & Me.VisitId.ToString & " And a.treatment_id = b.treatment_id"
                    dr = dbHelper.ExecuteReader(melralin.solutions.globals.swglobals.gDBConnection1, CommandType.Text, sSQL)
                    Do While dr.Read
                        oRow = Me.fgProcedures.Rows.Add
                        Me.fgProcedures(oRow.Index, 0) = ""
                        Me.fgProcedures(oRow.Index, 1) = ""
                        Me.fgProcedures(oRow.Index, 2) = melralin.solutions.globals.swglobals.sNullToEmpty(dr("description"))

                    Loop
                    dr.Close()
                End If
        End Select
        ' The title and the visible columns follow whether any charge row was seen, not whether
        ' any rows were added.
        If bCharges = True Then
            ListTitle = "Procedures:"
        Else
            ListTitle = "Treatments:"
            Me.fgProcedures.Cols(0).Visible = False
            Me.fgProcedures.Cols(1).Visible = False
        End If
    End Sub

#Region " Topaz Tablet SNB-1000 "

    'nonLCD Tablet Code


    Private Sub TopazTabletNonLCDLoad()
        'call topaz function to get pad ready
        AxSigPlus1.TabletState = 1

        ' A TabletState other than 1 after setting it triggers the device message. Setup continues
        ' either way.
        If AxSigPlus1.TabletState <> 1 Then
            MessageBox.Show("Cant Find Signature Pad Device. Please Contact Customer Support. Error 112.")
        End If

        'clear pad
        AxSigPlus1.ClearTablet()

        'turn pen movements on so sigstring compression can happen
        AxSigPlus1.SetEventEnableMask(3)

    End Sub

#End Region

#Region " Topaz Tablet SnbPalm LCD 4X5 "

    'LCD Tablet Code

    Private Sub TopazTablet4X5Load()
        ' Builds the 320 by 240 list view: instructions and ListTitle at the top, the first page
        ' of up to ten procedure lines, and a "Next" label with hotspot 1 over it. The LCD and
        ' signature windows stay at 1 by 1 until the consent screen sets real ones. All pages go
        ' into aScreens for TopazTablet4X5PenDown; for example, 23 rows give pages of 10, 10 and
        ' 3, so aScreens.Count is 3.
        Dim sImagePath = Application.StartupPath + "\procedures_sign4x5.bmp"
        Dim bmp As New Bitmap(sImagePath) 'holds the signing instructions
        Dim LoadImage As New Bitmap(Application.StartupPath + "\please.bmp") 'holds the "please sign" error message

        Dim iScreen As Integer = 0
        Dim iX As Integer = 0
        Dim iY As Integer = 0
        Dim iPixelSize As Integer = 15
        Dim iRows As Integer = 10
        Dim iPosition As Integer = 0
        Dim aPage As New ArrayList
        Dim bFirst As Boolean = True
        Dim sLine As String = ""

        ' Only sign and please are created here; ok and clear stay zero for this layout.
        sign = bmp.GetHbitmap 'gets bmp ready for loading onto LCD
        please = LoadImage.GetHbitmap 'gets bmp ready for loading onto LCD

        'call topaz function to get pad ready

        AxSigPlus1.TabletState = 1

        AxSigPlus1.LCDCaptureMode = 2
        AxSigPlus1.LCDRefresh(0, 0, 0, SignatureLCDWidth, SignatureLCDHeight)
        AxSigPlus1.LCDSetFont(5, 0, 0, 0, 0, 0, "Fixedsys")
        AxSigPlus1.LCDWriteString(0, 2, 0, 0, 95, 5, 0, InstructionString1)
        AxSigPlus1.LCDWriteString(0, 2, 0, 13, 320, 5, 0, InstructionString2)
        AxSigPlus1.LCDWriteString(0, 2, 0, 38, 5, 5, 0, ListTitle)

        iScreen = 0
        iX = 55
        iY = 20
        iRows = 10
        aPage = New ArrayList
        bFirst = True
        sLine = ""

        aScreens.Clear()
        aPage.Clear()

        ' Row 0 is the header and is skipped. Each line is the optional code prefix plus the
        ' description, cut to 37 characters. The prefix uses column 0, or column 1 when column 0
        ' is empty.
        For Each oRow As C1.Win.C1FlexGrid.Row In Me.fgProcedures.Rows
            sLine = ""
            If oRow.Index > 0 Then
                iScreen += 1
                If bShowCptCode = True Then
                    If oRow(0) <> "" Then
                        sLine = oRow(0) + " "
                    Else
                        sLine = oRow(1) + " "
                    End If
                End If
                sLine = sLine + oRow(2)
                If sLine.Length > 37 Then
                    sLine = sLine.Substring(0, 37)
                End If
                ' Only the first page is drawn now; the Next and Back hotspots draw later pages.
                If bFirst Then
                    AxSigPlus1.LCDWriteString(0, 2, iY, iX, 0, 0, 0, sLine)
                    iX = iX + iPixelSize
                End If
                aPage.Add(sLine)
                ' A page closes after ten lines, and any lines left after the loop become a last,
                ' shorter page.
                If iScreen = iRows Then
                    iScreen = 0
                    iX = 0
                    aScreens.Add(aPage)
                    aPage = New ArrayList
                    bFirst = False
                End If
            End If
        Next

        If aPage.Count > 0 Then
            aScreens.Add(aPage)
        End If
        ' The "Next" label and hotspot 1 sit together at the lower right.
        AxSigPlus1.LCDWriteString(0, 2, 280, 210, 5, 5, 0, "Next")

        AxSigPlus1.KeyPadAddHotSpot(1, 1, 279, 209, 33, 17)
        AxSigPlus1.ClearTablet()
        AxSigPlus1.LCDSetWindow(0, 0, 1, 1)
        AxSigPlus1.SetSigWindow(1, 0, 0, 1, 1)

        'turn pen movements on so sigstring compression can happen
        AxSigPlus1.SetEventEnableMask(3)
    End Sub

    ''' <summary>
    ''' Each pen-down tests hotspots 0 to 3 in turn. Hotspot 0 is Back, 1 is Next, 2 redraws a clean
    ''' consent screen, and 3 accepts the signature. Back and Next redraw the whole LCD and
    ''' re-register only the hotspots valid for the new screen, since the hotspot list is cleared
    ''' each time.
    ''' </summary>
    Private Sub TopazTablet4X5PenDown()
        If AxSigPlus1.KeyPadQueryHotSpot(0) > 0 Then

            Dim iX As Integer = 20
            Dim iY As Integer = 55
            Dim sData As String
            Dim iPixelSize As Integer = 15
            AxSigPlus1.ClearSigWindow(0)

            ' The area refreshed for a pressed Back depends on where Back sat: on the list page's
            ' label, or on hotspot 0 of the consent screen.
            If CurrentScreen < aScreens.Count Then
                AxSigPlus1.LCDRefresh(1, 9, 209, 33, 17)
            Else
                AxSigPlus1.LCDRefresh(1, 8, 110, 33, 17)

            End If

            ' After the pressed area is refreshed, the whole LCD is wiped and the pad and hotspot
            ' list are cleared, so the new screen starts empty.
            AxSigPlus1.LCDRefresh(2, 0, 0, SignatureLCDWidth, SignatureLCDHeight)
            AxSigPlus1.ClearTablet()
            AxSigPlus1.KeyPadClearHotSpotList()

            ' Back from the consent screen, where CurrentScreen equals aScreens.Count, lands on
            ' the last page; with three pages, 3 becomes 2.
            CurrentScreen -= 1

            AxSigPlus1.LCDWriteString(0, 2, 0, 0, 95, 5, 0, InstructionString1)
            AxSigPlus1.LCDWriteString(0, 2, 0, 13, 97, 5, 0, InstructionString2)
            AxSigPlus1.LCDWriteString(0, 2, 0, 38, 5, 5, 0, ListTitle)
            If CurrentScreen < aScreens.Count Then
                For Each sData In aScreens(CurrentScreen)
                    AxSigPlus1.LCDWriteString(0, 2, iX, iY, 0, 0, 0, sData)
                    iY = iY + iPixelSize
                Next
            End If
            AxSigPlus1.LCDWriteString(0, 2, 279, 209, 5, 5, 0, "Next")
            ' Page 0 gets neither a Back label nor hotspot 0, so Back is never offered there.
            If CurrentScreen > 0 Then
                AxSigPlus1.LCDWriteString(0, 2, 10, 209, 5, 5, 0, "Back")
            End If

            If CurrentScreen > 0 Then
                AxSigPlus1.KeyPadAddHotSpot(0, 1, 9, 209, 33, 19)
            End If

            AxSigPlus1.KeyPadAddHotSpot(1, 1, 279, 209, 33, 17)

            AxSigPlus1.LCDSetWindow(0, 0, 1, 1)
            AxSigPlus1.SetSigWindow(1, 0, 0, 1, 1)

        End If

        If AxSigPlus1.KeyPadQueryHotSpot(1) > 0 Then
            AxSigPlus1.ClearSigWindow(0)
            AxSigPlus1.LCDRefresh(1, 281, 209, 31, 17)
            AxSigPlus1.LCDRefresh(2, 0, 0, SignatureLCDWidth, SignatureLCDHeight)
            AxSigPlus1.ClearTablet()
            AxSigPlus1.KeyPadClearHotSpotList()

            CurrentScreen += 1

            ' Moving past the last page opens the consent screen. It shows the consent texts, the
            ' sign bitmap, hotspots 0, 2 and 3, and a 318 by 69 signature window at y 130 where
            ' ink is captured.
            If CurrentScreen < aScreens.Count Then
                Dim iX As Integer = 20
                Dim iY As Integer = 55
                Dim sData As String
                Dim iPixelSize As Integer = 15

                AxSigPlus1.LCDWriteString(0, 2, 0, 0, 95, 5, 0, InstructionString1)
                AxSigPlus1.LCDWriteString(0, 2, 0, 13, 97, 5, 0, InstructionString2)
                AxSigPlus1.LCDWriteString(0, 2, 0, 38, 5, 5, 0, ListTitle)
                For Each sData In aScreens(CurrentScreen)
                    AxSigPlus1.LCDWriteString(0, 2, iX, iY, 0, 0, 0, sData)
                    iY = iY + iPixelSize
                Next
                AxSigPlus1.LCDWriteString(0, 2, 279, 209, 5, 5, 0, "Next")
                AxSigPlus1.LCDWriteString(0, 2, 10, 209, 5, 5, 0, "Back")
                AxSigPlus1.KeyPadAddHotSpot(0, 1, 9, 209, 33, 19)
                AxSigPlus1.KeyPadAddHotSpot(1, 1, 279, 209, 33, 17)
            Else
                AxSigPlus1.TabletState = 1
                AxSigPlus1.LCDCaptureMode = 2
                AxSigPlus1.LCDSetFont(5, 0, 0, 0, 0, 0, "Fixedsys")
                AxSigPlus1.LCDWriteString(0, 2, 0, 0, 95, 5, 0, SignConsentString1)
                AxSigPlus1.LCDWriteString(0, 2, 0, 15, 97, 5, 0, SignConsentString2)
                AxSigPlus1.LCDWriteString(0, 2, 0, 90, 5, 5, 0, SignConsentString3)
                AxSigPlus1.LCDWriteBitmap(0, 2, 0, 110, 320, 95, sign.ToInt32)
                AxSigPlus1.KeyPadAddHotSpot(0, 1, 6, 109, 33, 19)
                AxSigPlus1.KeyPadAddHotSpot(2, 1, 136, 109, 43, 19)
                AxSigPlus1.KeyPadAddHotSpot(3, 1, 286, 109, 17, 19)
                AxSigPlus1.LCDSetWindow(5, 130, 315, 67)
                AxSigPlus1.SetSigWindow(1, 1, 130, 318, 69)

            End If
        End If

        ' Redraws the consent screen after clearing the pad, discarding any ink written so far.
        If AxSigPlus1.KeyPadQueryHotSpot(2) > 0 Then

            AxSigPlus1.ClearSigWindow(0)
            If CurrentScreen < aScreens.Count Then
                AxSigPlus1.LCDRefresh(1, 10, 31, 53, 17)
            Else
                AxSigPlus1.LCDRefresh(1, 137, 109, 42, 17)
            End If
            AxSigPlus1.LCDRefresh(2, 0, 0, SignatureLCDWidth, SignatureLCDHeight)
            AxSigPlus1.ClearTablet()

            AxSigPlus1.LCDSetFont(5, 0, 0, 0, 0, 0, "Fixedsys")
            AxSigPlus1.LCDWriteString(0, 2, 0, 0, 95, 5, 0, SignConsentString1)
            AxSigPlus1.LCDWriteString(0, 2, 0, 15, 97, 5, 0, SignConsentString2)
            AxSigPlus1.LCDWriteString(0, 2, 0, 90, 5, 5, 0, SignConsentString3)
            AxSigPlus1.LCDWriteBitmap(0, 2, 0, 110, 320, 95, sign.ToInt32)
            AxSigPlus1.KeyPadAddHotSpot(0, 1, 6, 109, 33, 19)
            AxSigPlus1.KeyPadAddHotSpot(2, 1, 136, 109, 43, 19)
            AxSigPlus1.KeyPadAddHotSpot(3, 1, 286, 109, 17, 19)
            AxSigPlus1.LCDSetWindow(5, 130, 315, 67)
            AxSigPlus1.SetSigWindow(1, 1, 130, 318, 69)

        End If

        ' Accept. With ink present, it enables Save, sets SigCompressionMode 1, stores SigString
        ' in SigStringText, shows the three post messages for 1.5 seconds, and switches the pad
        ' off. With no ink, it shows the please bitmap for 0.75 seconds and redraws the consent
        ' screen.
        If AxSigPlus1.KeyPadQueryHotSpot(3) > 0 Then
            AxSigPlus1.ClearSigWindow(1)
            AxSigPlus1.LCDRefresh(1, 288, 109, 17, 17)

            If AxSigPlus1.NumberOfTabletPoints() > 0 Then
                EnableSaveButton()

                AxSigPlus1.SigCompressionMode = 1
                SigStringText = AxSigPlus1.SigString

                AxSigPlus1.LCDRefresh(2, 0, 0, SignatureLCDWidth, SignatureLCDHeight)
                AxSigPlus1.LCDWriteString(0, 2, 4, 20, 97, 5, 0, PostMessage1)
                AxSigPlus1.LCDWriteString(0, 2, 4, 32, 97, 5, 0, PostMessage2)
                AxSigPlus1.LCDWriteString(0, 2, 4, 44, 97, 5, 0, PostMessage3)
                ' The pause keeps the post messages on the LCD before the screen is wiped.
                System.Threading.Thread.Sleep(1500)
                AxSigPlus1.LCDRefresh(2, 0, 0, SignatureLCDWidth, SignatureLCDHeight)
                AxSigPlus1.LCDCaptureMode = 1
                AxSigPlus1.LCDRefresh(0, 0, 0, SignatureLCDWidth, SignatureLCDHeight)
                AxSigPlus1.TabletState = 0
            Else
                AxSigPlus1.LCDRefresh(0, 0, 0, SignatureLCDWidth, SignatureLCDHeight)
                AxSigPlus1.LCDWriteBitmap(0, 2, 4, 20, 234, 21, please.ToInt32)
                System.Threading.Thread.Sleep(750)
                AxSigPlus1.ClearTablet()
                AxSigPlus1.LCDRefresh(2, 0, 0, SignatureLCDWidth, SignatureLCDHeight)
                AxSigPlus1.LCDWriteString(0, 2, 0, 0, 95, 5, 0, SignConsentString1)
                AxSigPlus1.LCDWriteString(0, 2, 0, 15, 97, 5, 0, SignConsentString2)
                AxSigPlus1.LCDWriteString(0, 2, 0, 90, 5, 5, 0, SignConsentString3)
                AxSigPlus1.LCDWriteBitmap(0, 2, 0, 110, 320, 95, sign.ToInt32)
            End If


        End If
        AxSigPlus1.ClearSigWindow(1)
    End Sub

    ''' <summary>
    ''' Called from Closing to wipe the LCD.
    ''' </summary>
    Private Sub TopazTablet4X5Closing()
        AxSigPlus1.LCDRefresh(2, 0, 0, SignatureLCDWidth, SignatureLCDHeight)
    End Sub

#End Region

#Region " Topaz Tablet SnbPalm LCD 1X5 "

    ''' <summary>
    ''' Single-screen layout for the 240 by 64 LCD, with no procedure list. It shows the sign bitmap
    ''' with the clear and ok bitmaps above it, hotspot 2 over clear, hotspot 3 over ok, and a 240
    ''' by 40 signature window starting at y 22. The source bitmaps are disposed once their GDI
    ''' handles exist, because LCDWriteBitmap is given only the handles.
    ''' </summary>
    Private Sub TopazTabelt1X5Load()

        ' The tablet range spans 2400 - 400 = 2000 by 1050 - 350 = 700, matching the logical sizes
        ' set below.
        AxSigPlus1.TabletXStart = 400
        AxSigPlus1.TabletXStop = 2400
        AxSigPlus1.TabletYStart = 350
        AxSigPlus1.TabletYStop = 1050
        AxSigPlus1.TabletLogicalXSize = 2000
        AxSigPlus1.TabletLogicalYSize = 700

        Dim sPath = Application.StartupPath + "\Sign1x5.bmp"

        Dim CompleteImage As New Bitmap(sPath) 'holds the signing instructions
        Dim CompleteImage2 As New Bitmap(Application.StartupPath + "\OK.bmp") 'hold the "ok" button parameters
        Dim CompleteImage3 As New Bitmap(Application.StartupPath + "\CLEAR.bmp") 'hold the "clear" button parameters
        Dim LoadImage As New Bitmap(Application.StartupPath + "\please.bmp") 'holds the "please sign" error message

        sign = CompleteImage.GetHbitmap 'gets bmp ready for loading onto LCD
        ok = CompleteImage2.GetHbitmap 'gets bmp ready for loading onto LCD
        clear = CompleteImage3.GetHbitmap 'gets bmp ready for loading onto LCD
        please = LoadImage.GetHbitmap 'gets bmp ready for loading onto LCD
        CompleteImage.Dispose()
        CompleteImage2.Dispose()
        CompleteImage3.Dispose()
        LoadImage.Dispose()

        'call topaz function to get pad ready
        AxSigPlus1.TabletState = 1
        AxSigPlus1.LCDCaptureMode = 2
        AxSigPlus1.LCDRefresh(0, 0, 0, 240, 64)
        ' The sign bitmap fills 45 rows from y 20, leaving the top strip for the clear and ok
        ' bitmaps.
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
    ''' Uses the same hotspot numbering as the larger layouts but has no paging. Hotspot 2 clears
    ''' and redraws the screen, and hotspot 3 accepts or prompts with the please bitmap. Hotspot 1
    ''' here switches the pad off and calls Application.Exit, which ends the whole program.
    ''' </summary>
    Private Sub TopazTablet1X5PenDown()
        If AxSigPlus1.KeyPadQueryHotSpot(0) > 0 Then

            AxSigPlus1.ClearSigWindow(1)
            AxSigPlus1.LCDRefresh(1, 16, 45, 50, 15)
            AxSigPlus1.LCDRefresh(2, 0, 0, 240, 64)
            AxSigPlus1.ClearTablet()
            AxSigPlus1.KeyPadClearHotSpotList()
            AxSigPlus1.KeyPadAddHotSpot(2, 1, 10, 5, 53, 17)
            AxSigPlus1.KeyPadAddHotSpot(3, 1, 197, 5, 19, 17)
            AxSigPlus1.LCDSetWindow(0, 22, 238, 40)
            AxSigPlus1.SetSigWindow(1, 0, 22, 240, 40)

        End If

        If AxSigPlus1.KeyPadQueryHotSpot(1) > 0 Then
            AxSigPlus1.ClearSigWindow(1)
            AxSigPlus1.LCDRefresh(1, 200, 45, 20, 15)

            AxSigPlus1.LCDCaptureMode = 1
            AxSigPlus1.LCDRefresh(0, 0, 0, 240, 64)

            AxSigPlus1.TabletState = 0
            Application.Exit()

        End If

        ' Clear discards the ink and redraws the three bitmaps. The hotspot list is not cleared,
        ' so hotspots 2 and 3 stay registered.
        If AxSigPlus1.KeyPadQueryHotSpot(2) > 0 Then
            AxSigPlus1.ClearSigWindow(0)

            AxSigPlus1.LCDRefresh(1, 10, 0, 53, 17)
            AxSigPlus1.LCDRefresh(2, 0, 0, 240, 64)

            AxSigPlus1.ClearTablet()
            AxSigPlus1.LCDWriteBitmap(0, 2, 0, 20, 240, 45, sign.ToInt32)

            AxSigPlus1.LCDWriteBitmap(0, 2, 207, 4, 21, 12, ok.ToInt32)

            AxSigPlus1.LCDWriteBitmap(0, 2, 15, 4, 38, 11, clear.ToInt32)
        End If

        If AxSigPlus1.KeyPadQueryHotSpot(3) > 0 Then

            AxSigPlus1.ClearSigWindow(1)
            AxSigPlus1.LCDRefresh(1, 210, 3, 14, 14)

            ' On accept the LCD is wiped and the pad switched off; unlike the larger layouts, no
            ' post messages are shown.
            If AxSigPlus1.NumberOfTabletPoints() > 0 Then
                EnableSaveButton()
                AxSigPlus1.SigCompressionMode = 1
                SigStringText = AxSigPlus1.SigString
                AxSigPlus1.LCDCaptureMode = 1
                AxSigPlus1.LCDRefresh(0, 0, 0, 240, 64)
                AxSigPlus1.TabletState = 0
            Else
                AxSigPlus1.LCDRefresh(0, 0, 0, 240, 64)
                AxSigPlus1.LCDWriteBitmap(0, 2, 4, 20, 234, 21, please.ToInt32)
                System.Threading.Thread.Sleep(750)
                AxSigPlus1.ClearTablet()
                AxSigPlus1.LCDRefresh(2, 0, 0, 240, 64)
                AxSigPlus1.LCDWriteBitmap(0, 2, 0, 20, 240, 45, sign.ToInt32)
                AxSigPlus1.LCDWriteBitmap(0, 2, 207, 4, 21, 12, ok.ToInt32)
                AxSigPlus1.LCDWriteBitmap(0, 2, 15, 4, 38, 11, clear.ToInt32)
            End If
        End If

        AxSigPlus1.ClearSigWindow(1)

    End Sub

    ''' <summary>
    ''' Refreshes the clear button area, then wipes the 240 by 64 LCD.
    ''' </summary>
    Private Sub TopazTablet1X5Closing()
        AxSigPlus1.LCDRefresh(1, 10, 0, 53, 17)
        AxSigPlus1.LCDRefresh(2, 0, 0, 240, 64)
    End Sub

#End Region

#Region " Topaz Tablet SnbPalm LCD 4X3 "

    ''' <summary>
    ''' Same construction as TopazTablet4X5Load, for the 240 by 128 LCD. Pages hold four lines cut
    ''' to 27 characters, the list starts at y 41, and "Next" with hotspot 1 sits near x 200, y 110.
    ''' For example, 9 rows give pages of 4, 4 and 1.
    ''' </summary>
    Private Sub TopazTablet4X3Load()
        Dim sImagePath = Application.StartupPath + "\procedures_sign4x3.bmp"
        Dim bmp As New Bitmap(sImagePath) 'holds the signing instructions
        Dim LoadImage As New Bitmap(Application.StartupPath + "\please.bmp") 'holds the "please sign" error message

        Dim iScreen As Integer = 0
        Dim iX As Integer = 0
        Dim iY As Integer = 0
        Dim iPixelSize As Integer = 15
        Dim iRows As Integer = 4
        Dim iPosition As Integer = 0
        Dim aPage As New ArrayList
        Dim bFirst As Boolean = True
        Dim sLine As String = ""

        sign = bmp.GetHbitmap 'gets bmp ready for loading onto LCD
        please = LoadImage.GetHbitmap 'gets bmp ready for loading onto LCD

        'call topaz function to get pad ready

        AxSigPlus1.TabletState = 1

        AxSigPlus1.LCDCaptureMode = 2
        AxSigPlus1.LCDRefresh(0, 0, 0, 240, 128)
        AxSigPlus1.LCDSetFont(5, 0, 0, 0, 0, 0, "Fixedsys")
        AxSigPlus1.LCDWriteString(0, 2, 0, 0, 95, 5, 0, InstructionString1)
        AxSigPlus1.LCDWriteString(0, 2, 0, 13, 97, 5, 0, InstructionString2)
        AxSigPlus1.LCDWriteString(0, 2, 0, 28, 5, 5, 0, ListTitle)

        iScreen = 0
        iX = 41
        iY = 20
        iRows = 4
        aPage = New ArrayList
        bFirst = True
        sLine = ""

        aScreens.Clear()
        aPage.Clear()

        For Each oRow As C1.Win.C1FlexGrid.Row In Me.fgProcedures.Rows
            sLine = ""
            If oRow.Index > 0 Then
                iScreen += 1
                If bShowCptCode = True Then
                    If oRow(0) <> "" Then
                        sLine = oRow(0) + " "
                    Else
                        sLine = oRow(1) + " "
                    End If
                End If
                sLine = sLine + oRow(2)
                If sLine.Length > 27 Then
                    sLine = sLine.Substring(0, 27)
                End If
                If bFirst Then
                    AxSigPlus1.LCDWriteString(0, 2, iY, iX, 0, 0, 0, sLine)
                    iX = iX + iPixelSize
                End If
                aPage.Add(sLine)
                If iScreen = iRows Then
                    iScreen = 0
                    iX = 0
                    aScreens.Add(aPage)
                    aPage = New ArrayList
                    bFirst = False
                End If
            End If
        Next

        If aPage.Count > 0 Then
            aScreens.Add(aPage)
        End If
        AxSigPlus1.LCDWriteString(0, 2, 200, 110, 5, 5, 0, "Next")

        AxSigPlus1.KeyPadAddHotSpot(1, 1, 201, 109, 33, 17)
        AxSigPlus1.ClearTablet()
        AxSigPlus1.LCDSetWindow(0, 0, 1, 1)
        AxSigPlus1.SetSigWindow(1, 0, 0, 1, 1)

        'turn pen movements on so sigstring compression can happen
        AxSigPlus1.SetEventEnableMask(3)
    End Sub

    ''' <summary>
    ''' Same four-hotspot handling as TopazTablet4X5PenDown, using 240 by 128 coordinates. Its
    ''' consent screen puts the signature window at y 74, 240 by 45.
    ''' </summary>
    Private Sub TopazTablet4X3PenDown()
        If AxSigPlus1.KeyPadQueryHotSpot(0) > 0 Then

            Dim iX As Integer = 20
            Dim iY As Integer = 41
            Dim sData As String
            Dim iPixelSize As Integer = 15

            AxSigPlus1.ClearSigWindow(0)
            If CurrentScreen < aScreens.Count Then
                AxSigPlus1.LCDRefresh(1, 9, 110, 33, 17)
            Else
                AxSigPlus1.LCDRefresh(1, 9, 52, 33, 17)

            End If

            AxSigPlus1.LCDRefresh(2, 0, 0, 240, 128)

            AxSigPlus1.ClearTablet()
            AxSigPlus1.KeyPadClearHotSpotList()


            ' Back from the consent screen, where CurrentScreen equals aScreens.Count, returns to
            ' the last page; with three pages, 3 becomes 2.
            CurrentScreen -= 1


            AxSigPlus1.LCDWriteString(0, 2, 0, 0, 95, 5, 0, InstructionString1)
            AxSigPlus1.LCDWriteString(0, 2, 0, 13, 97, 5, 0, InstructionString2)
            AxSigPlus1.LCDWriteString(0, 2, 0, 28, 5, 5, 0, ListTitle)
            For Each sData In aScreens(CurrentScreen)
                AxSigPlus1.LCDWriteString(0, 2, iX, iY, 0, 0, 0, sData)
                iY = iY + iPixelSize
            Next
            AxSigPlus1.LCDWriteString(0, 2, 200, 110, 5, 5, 0, "Next")
            If CurrentScreen > 0 Then
                AxSigPlus1.LCDWriteString(0, 2, 10, 110, 5, 5, 0, "Back")
            End If

            If CurrentScreen > 0 Then
                AxSigPlus1.KeyPadAddHotSpot(0, 1, 9, 110, 33, 19)
            End If

            AxSigPlus1.KeyPadAddHotSpot(1, 1, 201, 109, 33, 17)

            AxSigPlus1.LCDSetWindow(0, 0, 1, 1)
            AxSigPlus1.SetSigWindow(1, 0, 0, 1, 1)

        End If

        If AxSigPlus1.KeyPadQueryHotSpot(1) > 0 Then
            AxSigPlus1.ClearSigWindow(0)
            AxSigPlus1.LCDRefresh(1, 201, 109, 31, 17)
            AxSigPlus1.LCDRefresh(2, 0, 0, 240, 128)
            AxSigPlus1.ClearTablet()
            AxSigPlus1.KeyPadClearHotSpotList()

            CurrentScreen += 1

            If CurrentScreen < aScreens.Count Then
                Dim iX As Integer = 20
                Dim iY As Integer = 41
                Dim sData As String
                Dim iPixelSize As Integer = 15

                AxSigPlus1.LCDWriteString(0, 2, 0, 0, 95, 5, 0, InstructionString1)
                AxSigPlus1.LCDWriteString(0, 2, 0, 13, 97, 5, 0, InstructionString2)
                AxSigPlus1.LCDWriteString(0, 2, 0, 28, 5, 5, 0, ListTitle)

                For Each sData In aScreens(CurrentScreen)
                    AxSigPlus1.LCDWriteString(0, 2, iX, iY, 0, 0, 0, sData)
                    iY = iY + iPixelSize
                Next
                AxSigPlus1.LCDWriteString(0, 2, 200, 110, 5, 5, 0, "Next")
                AxSigPlus1.LCDWriteString(0, 2, 10, 110, 5, 5, 0, "Back")
                AxSigPlus1.KeyPadAddHotSpot(0, 1, 9, 109, 33, 19)
                AxSigPlus1.KeyPadAddHotSpot(1, 1, 201, 109, 33, 17)
            Else
                AxSigPlus1.TabletState = 1
                AxSigPlus1.LCDCaptureMode = 2
                AxSigPlus1.LCDSetFont(5, 0, 0, 0, 0, 0, "Fixedsys")
                AxSigPlus1.LCDWriteString(0, 2, 0, 0, 95, 5, 0, SignConsentString1)
                AxSigPlus1.LCDWriteString(0, 2, 0, 13, 97, 5, 0, SignConsentString2)
                AxSigPlus1.LCDWriteString(0, 2, 0, 34, 5, 5, 0, SignConsentString3)
                AxSigPlus1.LCDWriteBitmap(0, 2, 0, 50, 240, 75, sign.ToInt32)
                AxSigPlus1.KeyPadAddHotSpot(0, 1, 6, 50, 33, 19)
                AxSigPlus1.KeyPadAddHotSpot(2, 1, 98, 50, 52, 17)
                AxSigPlus1.KeyPadAddHotSpot(3, 1, 200, 50, 17, 19)
                AxSigPlus1.LCDSetWindow(1, 74, 238, 45)
                AxSigPlus1.SetSigWindow(1, 1, 74, 240, 45)

            End If
        End If

        If AxSigPlus1.KeyPadQueryHotSpot(2) > 0 Then

            AxSigPlus1.ClearSigWindow(0)
            If CurrentScreen < aScreens.Count Then
                AxSigPlus1.LCDRefresh(1, 10, 31, 53, 17)
            Else
                AxSigPlus1.LCDRefresh(1, 107, 52, 40, 17)
            End If
            AxSigPlus1.LCDRefresh(2, 0, 0, 240, 128)
            AxSigPlus1.ClearTablet()

            AxSigPlus1.LCDSetFont(5, 0, 0, 0, 0, 0, "Fixedsys")
            AxSigPlus1.LCDWriteString(0, 2, 0, 0, 95, 5, 0, SignConsentString1)
            AxSigPlus1.LCDWriteString(0, 2, 0, 13, 97, 5, 0, SignConsentString2)
            AxSigPlus1.LCDWriteString(0, 2, 0, 34, 5, 5, 0, SignConsentString3)

            AxSigPlus1.LCDWriteBitmap(0, 2, 0, 50, 240, 75, sign.ToInt32)

            AxSigPlus1.KeyPadAddHotSpot(0, 1, 6, 50, 33, 19)
            AxSigPlus1.KeyPadAddHotSpot(2, 1, 98, 50, 52, 17)
            AxSigPlus1.KeyPadAddHotSpot(3, 1, 200, 50, 19, 17)
            AxSigPlus1.LCDSetWindow(1, 74, 238, 45)
            AxSigPlus1.SetSigWindow(1, 1, 74, 240, 45)
        End If

        ' Follows the 4X5 accept flow. SignatureLCDWidth and SignatureLCDHeight equal 240 and 128
        ' here, since only that size reaches this handler.
        If AxSigPlus1.KeyPadQueryHotSpot(3) > 0 Then

            AxSigPlus1.ClearSigWindow(1)
            AxSigPlus1.LCDRefresh(1, 212, 52, 19, 17)
            If AxSigPlus1.NumberOfTabletPoints() > 0 Then

                EnableSaveButton()
                AxSigPlus1.SigCompressionMode = 1
                SigStringText = AxSigPlus1.SigString

                AxSigPlus1.LCDRefresh(2, 0, 0, SignatureLCDWidth, SignatureLCDHeight)

                AxSigPlus1.LCDWriteString(0, 2, 4, 20, 97, 5, 0, PostMessage1)
                AxSigPlus1.LCDWriteString(0, 2, 4, 32, 97, 5, 0, PostMessage2)
                AxSigPlus1.LCDWriteString(0, 2, 4, 44, 97, 5, 0, PostMessage3)

                System.Threading.Thread.Sleep(1500)
                AxSigPlus1.LCDRefresh(2, 0, 0, SignatureLCDWidth, SignatureLCDHeight)

                AxSigPlus1.LCDCaptureMode = 1
                AxSigPlus1.LCDRefresh(0, 0, 0, 240, 128)
                AxSigPlus1.TabletState = 0
            Else
                AxSigPlus1.LCDRefresh(0, 0, 0, 240, 128)
                AxSigPlus1.LCDWriteBitmap(0, 2, 4, 20, 234, 21, please.ToInt32)

                System.Threading.Thread.Sleep(750)


                AxSigPlus1.ClearTablet()
                AxSigPlus1.LCDRefresh(2, 0, 0, 240, 128)
                AxSigPlus1.LCDWriteString(0, 2, 0, 0, 95, 5, 0, SignConsentString1)
                AxSigPlus1.LCDWriteString(0, 2, 0, 13, 97, 5, 0, SignConsentString2)
                AxSigPlus1.LCDWriteString(0, 2, 0, 34, 5, 5, 0, SignConsentString3)
                AxSigPlus1.LCDWriteBitmap(0, 2, 0, 50, 240, 75, sign.ToInt32)

            End If
        End If
        AxSigPlus1.ClearSigWindow(1)
    End Sub

    ''' <summary>
    ''' Wipes the 240 by 128 LCD when the form closes.
    ''' </summary>
    Private Sub TopazTablet4X3Closing()
        AxSigPlus1.LCDRefresh(2, 0, 0, 240, 128)
    End Sub

#End Region

#End Region

End Class
