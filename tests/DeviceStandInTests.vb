Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports C1.Win.C1FlexGrid
Imports PdfSharp.Pdf
Imports PdfSharp.Pdf.IO
Imports melralin.solutions.globals
Imports melralin.solutions.swdbhelper
Imports melralin.solutions.chirowrite.patient

' The device and service stand-ins (stubs/Devices, stubs/XCClient) through the screens that use them.
Public Class DeviceStandInTests

    <DllImport("XCClient.dll")>
    Private Shared Sub XC_StandInApprove(ByVal nOn As Integer)
    End Sub

    Private ReadOnly nPatientId As Integer

    Public Sub New()
        TestDatabase.Connect()
        nPatientId = swglobals.GetKey("patient", "patient_id")
        Exec("INSERT INTO patient (patient_id, first_name, last_name) VALUES (@p0, 'Ina', 'Device')", nPatientId)
    End Sub

    <Fact>
    Public Sub ScanIsSavedAsAPatientImage()
        Dim aOpened() As String
        Using f As New PatientImagesScan(nPatientId)
            f.Show()
            Dim cmb As ComboBox = CType(Find(f, "cmbImageTypeId"), ComboBox)
            cmb.SelectedIndex = cmb.FindStringExact("Document")
            Find(f, "txtDescription").Text = "Stand-in scan"
            aOpened = FakeViewer.Opened(Sub() Assert.Equal({"Scan Validation: Do you wish to save the scanned image?"}, Answering(Sub() CType(Find(f, "pbStartScan"), Button).PerformClick())))
        End Using
        Dim sPath As String = CStr(ReadValue("SELECT image_path FROM patient_images WHERE patient_id = @p0 AND image_type_id = 1 AND description = 'Stand-in scan'", nPatientId))
        Assert.Equal(1, PdfReader.Open(sPath, PdfDocumentOpenMode.Import).PageCount)
        ' the scan was shown in the desktop's viewer before the question
        Assert.Equal({sPath.Replace("\", "/")}, aOpened)
    End Sub

    <Fact>
    Public Sub InkOnAPatientImageIsSavedAndReloaded()
        Exec("INSERT INTO patient_images (patient_id, image_id, image_type_id, description) VALUES (@p0, 1, 2, 'Photo')", nPatientId)
        Using f As New PatientImagesMockup(nPatientId, 1, New Bitmap(320, 240), "", 0)
            f.Show()
            ToolBarClick(Find(f, "InkToolBar1"), 0)
            Draw(Find(f, "ipPatientPictures"), New Point(40, 60), New Point(120, 110), New Point(200, 80))
            ToolBarClick(Find(f, "InkToolBar1"), 1)
            Draw(Find(f, "ipPatientPictures"), New Point(40, 150), New Point(260, 150))
            Assert.True(f.SaveForm())
        End Using
        Using f As New PatientImagesMockup(nPatientId, 1, New Bitmap(320, 240), "", 0)
            f.Show()
            Dim pic As Microsoft.Ink.InkPicture = CType(Find(f, "ipPatientPictures"), Microsoft.Ink.InkPicture)
            Assert.Equal(2, pic.Ink.Strokes.Count)
            Assert.NotEqual(Color.White.ToArgb, swglobals.CreateScreenshot3(pic).GetPixel(150, 150).ToArgb)
        End Using
    End Sub

    <Fact>
    Public Sub ChosenFormIsFilledAndSignedOnScreen()
        Dim nFormId As Integer = swglobals.GetKey("form_groups_details", "form_id")
        Dim sDir As String = Path.Combine(Path.GetTempPath(), "forms" & nFormId)
        MakeForm(sDir, "consent.pdf")
        Exec("INSERT INTO form_groups_details (form_id, description, file_path, image_type_id) VALUES (@p0, @p1, @p2, 1)", nFormId, "Consent " & nFormId, sDir & "\consent.pdf")
        Dim sFolder As String = ReadValue("SELECT scan_path FROM system_settings") & "/" & nPatientId
        Dim bOnScreen As Boolean = swglobals.gCaptureSignatureOnScreen
        swglobals.gCaptureSignatureOnScreen = True
        Try
            Using f As New PatientForms(nPatientId)
                f.Show()
                Dim cmb As ComboBox = CType(Find(f, "cmbForms"), ComboBox)
                cmb.SelectedIndex = -1
                cmb.SelectedIndex = cmb.FindStringExact("Consent " & nFormId)
                Dim sTemp As String = Directory.GetFiles(sFolder, "consent_temp*.pdf").Single
                Assert.Equal("Ina Device", CType(PdfReader.Open(sTemp, PdfDocumentOpenMode.Import).AcroForm.Fields("patient_name"), AcroForms.PdfTextField).Text)
                CType(Find(f, "pbSign"), Button).PerformClick()
                Draw(Find(f, "ipMisc1"), New Point(30, 150), New Point(120, 40), New Point(260, 160))
                Assert.Empty(Answering(Sub() CType(Find(f, "pbSaveSignature"), Button).PerformClick()))
                Assert.False(File.Exists(sTemp))
            End Using
        Finally
            swglobals.gCaptureSignatureOnScreen = bOnScreen
        End Try
        ' the signed copy has its fields drawn into the page
        Dim sSigned As String = CStr(ReadValue("SELECT image_path FROM patient_images WHERE patient_id = @p0", nPatientId))
        Assert.Null(PdfReader.Open(sSigned, PdfDocumentOpenMode.Import).Internals.Catalog.Elements("/AcroForm"))
    End Sub

    <Fact>
    Public Sub DeclinedCardIsShownAndAnApprovedOneSaved()
        Exec("INSERT INTO cases (patient_id, case_id, case_description, fee_profile_id, office_id) VALUES (@p0, 1, 'General', 1, 1)", nPatientId)
        Using f As New PatientPayment(nPatientId, 1, 1, 0, 0, False, False)
            Answering(AddressOf f.Show)
            Dim fg As C1FlexGrid = CType(Find(f, "fgPayments"), C1FlexGrid)
            fg(1, "colDescription") = "Credit"
            fg(1, "colAmount") = 25D
            Assert.Contains(Answering(Sub() f.SaveForm()), Function(s) s.StartsWith("This card is not approved for - $25"))
            Assert.Null(ReadValue("SELECT payment_id FROM patient_payment WHERE patient_id = @p0", nPatientId))
            XC_StandInApprove(1)
            Try
                Answering(Sub() f.SaveForm())
            Finally
                XC_StandInApprove(0)
            End Try
        End Using
        Assert.Equal("XXXXXXXXXXXX1111", ReadValue("SELECT b.account_no FROM patient_payment a, patient_payment_detail b WHERE a.payment_id = b.payment_id AND a.patient_id = @p0 AND b.approval_code <> ''", nPatientId))
    End Sub

    ' runs a job and answers its modal dialogs: each message box (caption: text) is recorded and
    ' answered (Yes unless told), each card message recorded and answered with its second option
    Friend Shared Function Answering(ByVal job As Action, Optional ByVal answer As DialogResult = DialogResult.Yes) As List(Of String)
        Dim aShown As New List(Of String)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each dlg As Form In Application.OpenForms.Cast(Of Form).ToList
                                   If dlg.GetType.Name = "MessageBoxForm" Then
                                       aShown.Add(dlg.Text & ": " & CStr(dlg.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlg)))
                                       dlg.DialogResult = answer
                                   ElseIf TypeOf dlg Is TransactionMessage Then
                                       aShown.Add(dlg.Controls.Find("lbMessage", True)(0).Text)
                                       CType(dlg.Controls.Find("pbButtonB", True)(0), Button).PerformClick()
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            job()
        Finally
            t.Stop()
        End Try
        Return aShown
    End Function

    ' a stroke drawn with the mouse (left button down, moves, up)
    Friend Shared Sub Draw(ByVal c As Control, ByVal ParamArray aPoints() As Point)
        For i As Integer = 0 To aPoints.Length - 1
            Dim sEvent As String = If(i = 0, "OnMouseDown", "OnMouseMove")
            GetType(Control).GetMethod(sEvent, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {New MouseEventArgs(MouseButtons.Left, 1, aPoints(i).X, aPoints(i).Y, 0)})
        Next
        GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {New MouseEventArgs(MouseButtons.Left, 1, aPoints.Last.X, aPoints.Last.Y, 0)})
    End Sub

    Private Shared Sub ToolBarClick(ByVal tb As ToolBar, ByVal nButton As Integer)
        GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tb, {New ToolBarButtonClickEventArgs(tb.Buttons(nButton))})
    End Sub

    ' a consent form with the text field patient_name and the signature field patient_sig
    Friend Shared Sub MakeForm(ByVal sDir As String, ByVal sFile As String)
        Dim doc As New PdfDocument
        Dim page As PdfPage = doc.AddPage()
        Dim aFields As New PdfArray(doc)
        For Each sName As String In {"patient_name", "patient_sig"}
            Dim w As New PdfDictionary(doc)
            w.Elements("/Subtype") = New PdfName("/Widget")
            w.Elements("/FT") = New PdfName(If(sName = "patient_name", "/Tx", "/Sig"))
            w.Elements("/T") = New PdfString(sName)
            w.Elements("/DA") = New PdfString("/Helv 12 Tf 0 g")
            w.Elements("/Rect") = New PdfRectangle(New PdfSharp.Drawing.XRect(72, aFields.Elements.Count * 100 + 500, 250, 40))
            doc.Internals.AddObject(w)
            aFields.Elements.Add(w.Reference)
        Next
        page.Elements("/Annots") = aFields
        Dim form As New PdfDictionary(doc)
        form.Elements("/Fields") = aFields.Clone
        doc.Internals.AddObject(form)
        doc.Internals.Catalog.Elements("/AcroForm") = form.Reference
        Directory.CreateDirectory(sDir)
        doc.Save(Path.Combine(sDir, sFile))
    End Sub

    Friend Shared Function Find(ByVal f As Form, ByVal sName As String) As Control
        Return f.Controls.Find(sName, True)(0)
    End Function

    Friend Shared Sub Exec(ByVal sSQL As String, ByVal ParamArray aValues() As Object)
        dbHelper.ExecuteNonQuery(swglobals.gDBConnection1, CommandType.Text, sSQL, aValues.Select(Function(v, i) New SqlParameter("@p" & i, v)).ToArray)
    End Sub

    Friend Shared Function ReadValue(ByVal sSQL As String, ByVal ParamArray aValues() As Object) As Object
        Dim oValue As Object = Nothing
        Dim dr As SqlDataReader = dbHelper.ExecuteReader(swglobals.gDBConnection1, CommandType.Text, sSQL, aValues.Select(Function(v, i) New SqlParameter("@p" & i, v)).ToArray)
        If dr.Read Then oValue = dr(0)
        dr.Close()
        Return oValue
    End Function

End Class
