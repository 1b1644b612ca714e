Imports System.Drawing
Imports System.IO
Imports C1.Win.C1FlexGrid
Imports PdfSharp.Pdf
Imports PdfSharp.Pdf.IO
Imports melralin.solutions.globals
Imports melralin.solutions.chirowrite.patient

' The device and service stand-ins (stubs/Devices, stubs/XCClient) through the screens that use them.
Public Class DeviceStandInTests

    Private ReadOnly nPatientId As Integer

    Public Sub New()
        ' xUnit builds a new instance for each test, so each test gets a patient "Ina Device" of
        ' its own.
        nPatientId = NewPatient("Ina", "Device")
    End Sub

    <Fact>
    Public Sub ScanIsSavedAsAPatientImage()
        Dim aOpened() As String
        Using f As New PatientImagesScan(nPatientId)
            f.Show()
            Dim cmb As ComboBox = Ctl(Of ComboBox)(f, "cmbImageTypeId")
            cmb.SelectedIndex = cmb.FindStringExact("Document")
            Ctl(Of Control)(f, "txtDescription").Text = "Stand-in scan"
            ' The viewer paths are collected while the scan runs. Answering returns the messages
            ' shown, and the save question must be the only one.
            aOpened = FakeViewer.Opened(Sub() Assert.Equal({"Scan Validation: Do you wish to save the scanned image?"}, Answering(Sub() Press(f, "pbStartScan"), DialogResult.Yes, True)))
        End Using
        ' The "Document" type is stored as image_type_id 1, and the query finds the row by the
        ' description typed above.
        Dim sPath As String = CStr(Value("SELECT image_path FROM patient_images WHERE patient_id = @p0 AND image_type_id = 1 AND description = 'Stand-in scan'", nPatientId))
        Assert.Equal(1, PdfReader.Open(sPath, PdfDocumentOpenMode.Import).PageCount)
        ' the scan was shown in the desktop's viewer before the question
        Assert.Equal({sPath.Replace("\", "/")}, aOpened)
    End Sub

    <Fact>
    Public Sub InkOnAPatientImageIsSavedAndReloaded()
        Exec("INSERT INTO patient_images (patient_id, image_id, image_type_id, description) VALUES (@p0, 1, 2, 'Photo')", nPatientId)
        Using f As New PatientImagesMockup(nPatientId, 1, New Bitmap(320, 240), "", 0)
            f.Show()
            ' Button 0 of the ink toolbar is pressed before the first stroke and button 1 before
            ' the second. Each Draw makes one stroke.
            ToolBarClick(Ctl(Of ToolBar)(f, "InkToolBar1"), 0)
            Draw(Ctl(Of Control)(f, "ipPatientPictures"), New Point(40, 60), New Point(120, 110), New Point(200, 80))
            ToolBarClick(Ctl(Of ToolBar)(f, "InkToolBar1"), 1)
            Draw(Ctl(Of Control)(f, "ipPatientPictures"), New Point(40, 150), New Point(260, 150))
            Assert.True(f.SaveForm())
        End Using
        Using f As New PatientImagesMockup(nPatientId, 1, New Bitmap(320, 240), "", 0)
            f.Show()
            Dim pic As Microsoft.Ink.InkPicture = Ctl(Of Microsoft.Ink.InkPicture)(f, "ipPatientPictures")
            Assert.Equal(2, pic.Ink.Strokes.Count)
            ' Point (150, 150) lies on the second stroke, from (40, 150) to (260, 150), so the
            ' reloaded picture must show ink there.
            Assert.NotEqual(Color.White.ToArgb, swglobals.CreateScreenshot3(pic).GetPixel(150, 150).ToArgb)
        End Using
    End Sub

    <Fact>
    Public Sub ChosenFormIsFilledAndSignedOnScreen()
        ' the case fields are filled from the main window's current case
        Exec("INSERT INTO cases (patient_id, case_id, case_description, office_id, insurance_id, insur_policy_no, provider_id) VALUES (@p0, 1, 'Back', 1, 1, 'P-77', 1)", nPatientId)
        swglobals.gnCurrentCaseId = 1
        ' The form's fields are filled from case 1 set as current, with office, insurance and
        ' provider 1.
        Dim nFormId As Integer = MakeForm("Consent", "office_name", "insurance_name", "insur_policy_no", "provider_name")
        Dim sFolder As String = Value("SELECT scan_path FROM system_settings") & "/" & nPatientId
        Dim bOnScreen As Boolean = swglobals.gCaptureSignatureOnScreen
        swglobals.gCaptureSignatureOnScreen = True
        Try
            Using f As New PatientForms(nPatientId)
                f.Show()
                Dim cmb As ComboBox = Ctl(Of ComboBox)(f, "cmbForms")
                ' Clearing the selection first makes choosing the form a real change, so it is
                ' filled even if it was already selected.
                cmb.SelectedIndex = -1
                cmb.SelectedIndex = cmb.FindStringExact("Consent " & nFormId)
                ' The filled copy is written to the patient's folder under the scan path, as one
                ' consent_temp PDF.
                Dim sTemp As String = Directory.GetFiles(sFolder, "consent_temp*.pdf").Single
                Dim doc As PdfDocument = PdfReader.Open(sTemp, PdfDocumentOpenMode.Import)
                Assert.Equal({"Ina Device", "Main Office", "Blue Cross Blue Shield", "P-77", "Pat Provider"},
                             {"patient_name", "office_name", "insurance_name", "insur_policy_no", "provider_name"}.Select(Function(s) CType(doc.AcroForm.Fields(s), AcroForms.PdfTextField).Text))
                Press(f, "pbSign")
                Draw(Ctl(Of Control)(f, "ipMisc1"), New Point(30, 150), New Point(120, 40), New Point(260, 160))
                ' Saving the on-screen signature shows no messages and deletes the temporary copy.
                Assert.Empty(Answering(Sub() Press(f, "pbSaveSignature")))
                Assert.False(File.Exists(sTemp))
            End Using
        Finally
            ' The signature setting and the current case are restored in Finally for the tests
            ' that follow.
            swglobals.gCaptureSignatureOnScreen = bOnScreen
            swglobals.gnCurrentCaseId = 0
        End Try
        ' the signed copy has its fields drawn into the page
        Dim sSigned As String = CStr(Value("SELECT image_path FROM patient_images WHERE patient_id = @p0", nPatientId))
        ' The signed copy has no /AcroForm entry left.
        Assert.Null(PdfReader.Open(sSigned, PdfDocumentOpenMode.Import).Internals.Catalog.Elements("/AcroForm"))
    End Sub

    <Fact>
    Public Sub DeclinedCardIsShownAndAnApprovedOneSaved()
        Exec("INSERT INTO cases (patient_id, case_id, case_description, fee_profile_id, office_id) VALUES (@p0, 1, 'General', 1, 1)", nPatientId)
        Using f As New PatientPayment(nPatientId, 1, 1, 0, 0, False, False)
            ' Show runs inside Answering to take any message the payment screen raises on opening.
            Answering(AddressOf f.Show)
            Dim fg As C1FlexGrid = Ctl(Of C1FlexGrid)(f, "fgPayments")
            fg(1, "colDescription") = "Credit"
            fg(1, "colAmount") = 25D
            ' A declined card shows its message with the amount and writes no payment.
            Assert.Contains(Answering(Sub() f.SaveForm()), Function(s) s.StartsWith("This card is not approved for - $25"))
            Assert.Null(Value("SELECT payment_id FROM patient_payment WHERE patient_id = @p0", nPatientId))
            ' Approval is switched on only for the second save and reset to 0 in Finally, so later
            ' tests again see declines.
            XC_StandInApprove(1)
            Try
                Answering(Sub() f.SaveForm())
            Finally
                XC_StandInApprove(0)
            End Try
        End Using
        ' Only the approved line has an approval code, and its account number is stored in the
        ' masked form.
        Assert.Equal("XXXXXXXXXXXX1111", Value("SELECT b.account_no FROM patient_payment a, patient_payment_detail b WHERE a.payment_id = b.payment_id AND a.patient_id = @p0 AND b.approval_code <> ''", nPatientId))
    End Sub

    Private Shared Sub ToolBarClick(ByVal tb As ToolBar, ByVal nButton As Integer)
        ' Raises the toolbar's click for the button at that index, as a press of it would.
        Invoke(tb, "OnButtonClick", New ToolBarButtonClickEventArgs(tb.Buttons(nButton)))
    End Sub

End Class
