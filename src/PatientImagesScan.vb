' Runs a patient-scanning dialog. It reads scan settings from the system_settings table and lets
' the user pick an image type, then either fixed quality and colour options or the scanner's own
' interface. It drives a TWAIN device through the Vintasoft library and saves every acquired page
' under one timestamped file name in the patient's folder. The Start Scan button picks one of four
' acquisition routines from the configured protocol text; each opens a DeviceManager, finds the
' configured device by product name or asks the user, applies SetScanParameters, loops on
' AcquireModal, and closes through CloseDeviceAndDeviceManager. When the file exists afterwards,
' the user previews it and either keeps it, which inserts a patient_images row and raises
' Populate, or discards it, which deletes the file. The Load handler fills the settings fields and
' the image type selection sets FileType; all later steps read these shared fields, so Load must
' run before a scan starts.
Option Strict Off
Imports swglobals = melralin.solutions.globals.swglobals
Imports swwindowcontrols = Melralin.Solutions.swWindowControls
Imports swdbhelper = melralin.solutions.swdbhelper
Imports melralin.solutions.globals.swglobals
Imports melralin.solutions.swdbhelper

Imports Vintasoft.Twain
Imports Vintasoft.Twain.TwainConstants
Partial Public Class PatientImagesScan

    ''' <summary>
    ''' Raised after a kept scan has been passed to SaveScanToDB, so a listening form can reload its
    ''' list of patient images. It is raised even if the insert failed, because SaveScanToDB shows
    ''' its own errors and returns no result.
    ''' </summary>
    Event Populate()

    ''' <summary>
    ''' Patient whose folder receives the scan file and whose id is written into patient_images; set
    ''' once by the constructor.
    ''' </summary>
    Private PatientId As Integer
    ''' <summary>
    ''' Root folder for scan files, read from system_settings in Load; an empty value makes Load
    ''' warn and close the form. Each scan is written below ScanPath\PatientId\.
    ''' </summary>
    Private ScanPath As String
    ''' <summary>
    ''' Product name compared exactly with each TWAIN device's Info.ProductName. When nothing
    ''' matches, the user picks a device from the source selection dialog instead.
    ''' </summary>
    Private ScanDevice As String
    ''' <summary>
    ''' Set to "Y" to turn on the library's high-level debug log before the device search; any other
    ''' value leaves debugging as it is.
    ''' </summary>
    Private ScanLogging As String
    ''' <summary>
    ''' Chooses which Protocol routine pbStartScan_Click runs; any value other than the three it
    ''' names runs Protocol1.
    ''' </summary>
    Private ScanProtocol As String
    ''' <summary>
    ''' Name of a PDF compression that replaces the colour-based choice in SetScanParameters. The
    ''' recognised values are CcittFax, LZW, JPEG, Auto and None; any other value is ignored there.
    ''' </summary>
    Private ScanCompression As String

    ''' <summary>
    ''' Extension, with its leading dot, appended to every scan file name. It starts as .pdf and is
    ''' replaced by the image type's file_type when the selection changes. SetScanParameters applies
    ''' ScanCompression only when this value, lowercased, is .pdf.
    ''' </summary>
    Private FileType As String = ".pdf"
    ''' <summary>
    ''' True until Load has read the scan settings. While it is set, the image type selection
    ''' handler does nothing, so filling the combo box during construction cannot change FileType or
    ''' the radio buttons.
    ''' </summary>
    Private bLoading As Boolean = True

    ''' <summary>
    ''' Takes the id of the patient the scans belong to. The TWAIN library is registered before
    ''' InitializeComponent, ahead of any DeviceManager this form creates later.
    ''' </summary>
    Public Sub New(ByVal pnPatientId As Integer)
        MyBase.New()
        Vintasoft.Twain.TwainEnvironment.Register("Example Registrant", "registrant@company.example", "YOUR_VINTASOFT_REGISTRATION_KEY")
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        PatientId = pnPatientId
        ' Fills the image type list while bLoading is still True, so any selection change raised
        ' by the fill is ignored by cmbImageTypeId_SelectedIndexChanged.
        cmbImageTypeId.LoadComboBox()

    End Sub

    ''' <summary>
    ''' Sets the default easy-scan options (high quality, black and white) and loads the scan
    ''' settings. Non-empty global override values then replace the device, compression and
    ''' protocol. bLoading is cleared only after the defaults are set, so that image type changes
    ''' take effect from then on.
    ''' </summary>
    Private Sub PatientImagesScan_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        rbEasyScan.Checked = True
        rbQualityHigh.Checked = True
        rbColorBlackWhite.Checked = True

        Dim lcQuery As String
        'Get info regarding the scan environment
        lcQuery = "select scan_device, scan_path, scan_logging, scan_protocol, scan_compression from system_settings"
        ' The query has no filter and only the first row returned is read, so system_settings is
        ' treated as a single settings row.
        Dim drEnv As SqlClient.SqlDataReader = dbHelper.ExecuteReader(swglobals.gDBConnection1, CommandType.Text, lcQuery)

        ' The result of Read is not checked; the field reads below assume at least one row is
        ' present.
        drEnv.Read()
        ScanDevice = swglobals.sNullToEmpty(drEnv("scan_device"))
        ScanPath = swglobals.sNullToEmpty(drEnv("scan_path"))
        ' Logging, protocol and compression are trimmed because they are later compared with exact
        ' strings such as "Y" and "Protocol 2"; the device name and path are kept as stored.
        ScanLogging = swglobals.sNullToEmpty(drEnv("scan_logging")).Trim
        ScanProtocol = swglobals.sNullToEmpty(drEnv("scan_protocol")).Trim
        ScanCompression = swglobals.sNullToEmpty(drEnv("scan_compression")).Trim
        drEnv.Close()

        ' Without a storage path no scan file name can be built, so the form is closed after the
        ' warning.
        If ScanPath = "" Then
            MessageBox.Show("You must configure a location to store scanned images.  Please configure the Scan " & _
            "settings under System defaults.", "Scan Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.Close()
        End If

        ' Cleared only after the settings are read, so from here on an image type change looks up
        ' its file_type.
        bLoading = False
        ' A non-empty global override wins over the database value, and an empty one leaves it.
        ' Example: "Protocol 1" in the table with gOverrideScanProtocol "Protocol 3" makes Start
        ' Scan run Protocol3.
        If gOverrideScanDevice <> "" Then ScanDevice = gOverrideScanDevice
        If gOverrideScanCompression <> "" Then ScanCompression = gOverrideScanCompression
        If gOverrideScanProtocol <> "" Then ScanProtocol = gOverrideScanProtocol
    End Sub

    ''' <summary>
    ''' Re-enables the quality and colour choices when easy scanning is selected, because
    ''' SetScanParameters reads them only in that mode.
    ''' </summary>
    Private Sub rbEasyScan_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbEasyScan.CheckedChanged
        If rbEasyScan.Checked Then
            rbQualityLow.Enabled = True
            rbQualityMed.Enabled = True
            rbQualityHigh.Enabled = True
            rbColorBlackWhite.Enabled = True
            rbColorBlackWhiteGreyTones.Enabled = True
            rbColorLow.Enabled = True
            rbColorHigh.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Disables the quality and colour choices whenever rbAdvancedScan changes state, whether it
    ''' became checked or unchecked. In advanced mode SetScanParameters only turns on the scanner's
    ''' own interface and ignores these buttons.
    ''' </summary>
    Private Sub rbAdvancedScan_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbAdvancedScan.CheckedChanged
        rbQualityLow.Enabled = False
        rbQualityMed.Enabled = False
        rbQualityHigh.Enabled = False
        rbColorBlackWhite.Enabled = False
        rbColorBlackWhiteGreyTones.Enabled = False
        rbColorLow.Enabled = False
        rbColorHigh.Enabled = False
    End Sub

    ''' <summary>
    ''' Requires an image type, because SaveScanToDB stores its selected value. It then runs one
    ''' acquisition routine and, when problem resolution is ticked, writes start and end markers to
    ''' the diagnostic log around it.
    ''' </summary>
    Private Sub pbStartScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbStartScan.Click
        If cmbImageTypeId.Text = Nothing Or cmbImageTypeId.Text = "" Then
            MessageBox.Show("Please select a value for the Image Type field.")
            Exit Sub
        End If

        ' cbProblemResolution is the diagnostic switch: each LogErrorToFile call in the scan
        ' routines is guarded by it, but the error entries written by SetScanParameters are not.
        If cbProblemResolution.Checked = True Then
            LogErrorToFile("**** START SCAN ****")
        End If


        ' Plain string comparison picks the routine: "Protocol 2", "Protocol 3" and "Protocol 4"
        ' select their own routines, and any other value, including an empty one, runs Protocol1.
        If ScanProtocol = "Protocol 2" Then
            Protocol2()
        ElseIf ScanProtocol = "Protocol 3" Then
            Protocol3()
        ElseIf ScanProtocol = "Protocol 4" Then
            Protocol4()
        Else
            Protocol1()
        End If

        If cbProblemResolution.Checked = True Then
            LogErrorToFile("**** END SCAN ****")
        End If
    End Sub

    ''' <summary>
    ''' Single-pass acquisition. It builds the file name, opens the manager and device, and applies
    ''' the scan parameters. One of three AcquireModal loops then runs: feeder with paper, feeder
    ''' without paper, or no feeder. Each acquired image is saved under the same file name, so with
    ''' PdfMultiPage set the pages gather in one file. Afterwards the file's existence decides
    ''' whether the preview and the keep-or-discard prompt appear.
    ''' </summary>
    Private Sub Protocol1()
        ' There were problems using this protocol where a hang would happen as soon as you
        ' clicked start scan and the command would have to be forced closed.
        ' This worked for ACTI64 but not for a Visioneer OneView Professional for some odd reason

        Dim count As Integer
        Dim device As Vintasoft.Twain.Device
        Dim state As AcquireModalState
        Dim IsProductFound As Boolean = False
        Dim FileName As String = ""
        Dim I As Integer

        ' Starting state is ImageAcquired only so that whichever Do While loop is taken runs at
        ' least once; the loop ends when AcquireModal returns None.
        state = AcquireModalState.ImageAcquired

        If cbProblemResolution.Checked = True Then
            LogErrorToFile("**** Start Protocol 1 ****")
        End If

        ' CreateDirectory returns ScanPath\PatientId\ with the folder already created. Example:
        ' ScanPath D:\Scans, patient 42 and FileType .pdf give
        ' D:\Scans\42\ScannedImage_<timestamp>.pdf. The timestamp uses a 12-hour clock with an
        ' AM/PM suffix down to the second, so two scans for one patient in the same second get the
        ' same name.
        FileName = CreateDirectory(ScanPath, PatientId.ToString) & _
                   "ScannedImage_" & _
                   Format(Now, "yyyy_MM_dd_hh_mm_ss_tt") & FileType
        If cbProblemResolution.Checked = True Then
            LogErrorToFile("**** after file name ****")
        End If

        Try
            ' The Using block disposes the device manager on every exit from it, including the
            ' early Exit Sub paths below.
            Using deviceManager As New DeviceManager()
                deviceManager.Open()
                ' With no TWAIN source available there is nothing to scan, so the manager is
                ' closed and the routine ends before any file is written.
                If deviceManager.Devices.Count = 0 Then
                    deviceManager.Close()
                    MessageBox.Show("No devices found.")
                    Exit Sub
                End If
                ' Debug logging is switched on before the device search and open, so those steps
                ' are recorded too.
                If (ScanLogging = "Y") Then
                    TwainEnvironment.EnableDebugging("c:\vstwain.log")
                    TwainEnvironment.DebugLevel = DebugLevel.High
                End If

                If cbProblemResolution.Checked = True Then
                    LogErrorToFile("**** before devicemanager count ****")
                End If
                ' The first device whose product name equals ScanDevice becomes current, and the
                ' loop stops at that match.
                For I = 0 To deviceManager.Devices.Count - 1
                    If deviceManager.Devices(I).Info.ProductName = ScanDevice Then
                        deviceManager.Devices.CurrentIndex = I
                        device = deviceManager.Devices.Current
                        IsProductFound = True
                        Exit For
                    End If
                Next
                If cbProblemResolution.Checked = True Then
                    LogErrorToFile("**** after devicemanager count ****")
                End If
                ' Devices.Select shows the TWAIN source selection dialog. A False result, such as
                ' the user cancelling, ends the routine with no file written.
                If IsProductFound = False Then
                    If deviceManager.Devices.Select() = False Then
                        deviceManager.Close()
                        Exit Sub
                    End If
                    device = deviceManager.Devices.Current
                End If

                ' The device is opened before any capability is set on it. PdfMultiPage, set next,
                ' makes repeated saves to one PDF file name add pages to that file.
                device.Open()


                'Scanning options   
                device.AcquiredImages.PdfMultiPage = True
                ' If the device rejects either setting, the exception is swallowed and acquisition
                ' continues with whatever values the device keeps.
                Try
                    device.DisableAfterAcquire = False
                    device.ShowIndicators = False
                Catch ex As Exception
                End Try
                ' Called here for every device and again when a feeder is present; both calls read
                ' the same form state, so the second call repeats the same settings.
                SetScanParameters(device)


                ' Three paths follow: a feeder with paper loaded, a feeder that is present but
                ' empty, and no feeder. Only the loaded path enables the feeder, asks for
                ' unlimited transfers and turns on auto feed.
                If device.FeederPresent = True Then
                    SetScanParameters(device)

                    'set scanner to Document feeder
                    If device.DocumentFeeder.Loaded = True Then 'document loaded
                        If cbProblemResolution.Checked = True Then
                            LogErrorToFile("before DocumentFeeder enabled ")
                        End If
                        ' Each feeder setting has its own Try, so a device that refuses one
                        ' setting still receives the others.
                        Try
                            device.DocumentFeeder.Enabled = True
                        Catch ex As Exception
                        End Try

                        If cbProblemResolution.Checked = True Then
                            LogErrorToFile("before xfercount: ")
                        End If

                        Try
                            ' An XferCount of -1 asks the TWAIN source for all available pages
                            ' rather than a fixed number, so one acquisition can empty the feeder.
                            device.XferCount = -1
                        Catch ex As Exception
                        End Try

                        If cbProblemResolution.Checked = True Then
                            LogErrorToFile("before auto feed")
                        End If

                        Try
                            ' AutoFeed asks the feeder to load the next sheet by itself after each
                            ' page.
                            device.DocumentFeeder.AutoFeed()
                        Catch ex As Exception
                        End Try


                        If cbProblemResolution.Checked = True Then
                            LogErrorToFile("before start while")
                        End If

                        ' AcquireModal blocks until the next acquisition event and returns its
                        ' state; the loop keeps calling it until the state is None.
                        Do While state <> AcquireModalState.None
                            If cbProblemResolution.Checked = True Then
                                LogErrorToFile("before Aquire Modal")
                            End If
                            ' With diagnostics on, the entries before and after this call show
                            ' whether a stall happens inside AcquireModal or elsewhere.
                            state = device.AcquireModal()
                            If cbProblemResolution.Checked = True Then
                                LogErrorToFile("after Aquire Modal")
                            End If
                            If cbProblemResolution.Checked = True Then
                                LogErrorToFile("Modal State: " & state.ToString)
                            End If
                            If cbProblemResolution.Checked = True Then
                                LogErrorToFile("BEFORE ACTUAL device.AcquiredImages.Count: " & device.AcquiredImages.Count.ToString)
                            End If

                            Select Case state

                                Case AcquireModalState.ImageAcquired
                                    If cbProblemResolution.Checked = True Then
                                        LogErrorToFile("device.AcquiredImages.Count: " & device.AcquiredImages.Count.ToString)
                                    End If
                                    ' Saves the most recent image in AcquiredImages, the one at
                                    ' Count - 1. Example: after the third sheet Count is 3 and
                                    ' Item(2) is saved as the file's third page.
                                    device.AcquiredImages.Item(device.AcquiredImages.Count - 1).Save(FileName)
                                    count = count + 1
                                ' Completion, error and cancel each close the device and the
                                ' manager; the loop still continues until AcquireModal reports
                                ' None.
                                Case AcquireModalState.MultipleTransfersCompleted
                                    CloseDeviceAndDeviceManager(deviceManager, device)
                                Case AcquireModalState.AcquireError
                                    CloseDeviceAndDeviceManager(deviceManager, device)
                                Case AcquireModalState.AcquireCanceled
                                    CloseDeviceAndDeviceManager(deviceManager, device)
                            End Select

                        Loop

                    Else
                        If cbProblemResolution.Checked = True Then
                            LogErrorToFile("Nothing in feeder")
                        End If
                        Try
                            device.DocumentFeeder.Enabled = False
                        Catch ex As Exception
                        End Try
                        ' Feeder present but empty: the feeder is switched off so the source does
                        ' not feed sheets, and the same state loop follows.
                        Do While state <> AcquireModalState.None
                            state = device.AcquireModal()
                            Select Case state
                                Case AcquireModalState.ImageAcquired
                                    ' Here the page is taken by position. count holds the number
                                    ' of images saved so far, so the nth ImageAcquired saves
                                    ' Item(n - 1). Example: on the first page count is 0, Item(0)
                                    ' is saved, then count becomes 1.
                                    device.AcquiredImages.Item(count).Save(FileName)
                                    count = count + 1
                                Case AcquireModalState.MultipleTransfersCompleted
                                    CloseDeviceAndDeviceManager(deviceManager, device)
                                Case AcquireModalState.AcquireError
                                    CloseDeviceAndDeviceManager(deviceManager, device)
                                Case AcquireModalState.AcquireCanceled
                                    CloseDeviceAndDeviceManager(deviceManager, device)
                            End Select
                        Loop
                    End If

                Else
                    If cbProblemResolution.Checked = True Then
                        LogErrorToFile("There is no feeder at all")
                    End If
                    Try
                        ' Setting the feeder on a device that reports none may throw; the empty
                        ' Catch absorbs it so acquisition still runs.
                        device.DocumentFeeder.Enabled = False
                    Catch ex As Exception
                    End Try
                    Do While state <> AcquireModalState.None
                        state = device.AcquireModal()
                        Select Case state
                            Case AcquireModalState.ImageAcquired
                                device.AcquiredImages.Item(count).Save(FileName)
                                count = count + 1
                            Case AcquireModalState.MultipleTransfersCompleted
                                CloseDeviceAndDeviceManager(deviceManager, device)
                            Case AcquireModalState.AcquireError
                                CloseDeviceAndDeviceManager(deviceManager, device)
                            Case AcquireModalState.AcquireCanceled
                                CloseDeviceAndDeviceManager(deviceManager, device)
                        End Select
                    Loop
                End If

                ' Final close after the loops. CloseDeviceAndDeviceManager closes the device only
                ' while it is still Opened, so this call can follow a close already made inside a
                ' loop.
                CloseDeviceAndDeviceManager(deviceManager, device)
            End Using
        Catch ex As TwainException
            ' Only TwainException is caught here; the user sees a short message, then the full
            ' exception text. Control then reaches the file check, so pages saved before the error
            ' can still be previewed and kept.
            MessageBox.Show("An error has occured while scanning")
            MessageBox.Show(ex.ToString())
        End Try

        If cbProblemResolution.Checked = True Then
            LogErrorToFile("**** Before check file exists ****")
        End If
        ' The file's existence is the only test of success: if no page was saved, nothing is
        ' previewed or recorded. OpenWithViewer opens the file in the viewer associated with its
        ' extension.
        If System.IO.File.Exists(FileName) Then
            OpenWithViewer(FileName)
            ' Yes is the default button. Yes records the file in patient_images and notifies
            ' listeners; No deletes it from disk.
            If MessageBox.Show("Do you wish to save the scanned image?", "Scan Validation", MessageBoxButtons.YesNo, MessageBoxIcon.QUESTION, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                SaveScanToDB(FileName)
                RaiseEvent Populate()

            Else
                Try
                    ' If the delete fails, the full exception is shown and the file stays on disk
                    ' without a database row.
                    IO.File.Delete(FileName)
                Catch ex As Exception
                    MessageBox.Show(ex.ToString)
                End Try
            End If
        End If

        If cbProblemResolution.Checked = True Then
            LogErrorToFile("**** End Protocol 1 ****")
        End If

    End Sub
    ''' <summary>
    ''' Batch variant for feeders. The feeder is enabled, auto-fed and set to unlimited transfers
    ''' whether or not it holds paper. While paper remains, the routine acquires one batch, closes
    ''' and reopens the device, resets its counter and state, and starts the next batch. Every batch
    ''' saves under the same file name. The remaining steps match Protocol1, but without the
    ''' diagnostic logging.
    ''' </summary>
    Private Sub Protocol2()
        ' Theory 1 - With this protocol no changes have been noticed to fix the problem.

        Dim count As Integer
        Dim device As Vintasoft.Twain.Device
        Dim state As AcquireModalState
        Dim IsProductFound As Boolean = False
        Dim FileName As String = ""
        state = AcquireModalState.ImageAcquired

        ' The timestamp is fixed here, once, so every batch below adds to the same file.
        FileName = CreateDirectory(ScanPath, PatientId.ToString) & _
            "ScannedImage_" & _
            Format(Now, "yyyy_MM_dd_hh_mm_ss_tt") & FileType

        Try
            Using deviceManager As New DeviceManager()
                deviceManager.Open()
                If deviceManager.Devices.Count = 0 Then
                    deviceManager.Close()
                    MessageBox.Show("No devices found.")
                    Exit Sub
                End If
                If (ScanLogging = "Y") Then
                    TwainEnvironment.EnableDebugging("c:\vstwain.log")
                    TwainEnvironment.DebugLevel = DebugLevel.High
                End If

                For I = 0 To deviceManager.Devices.Count - 1
                    If deviceManager.Devices(I).Info.ProductName = ScanDevice Then
                        deviceManager.Devices.CurrentIndex = I
                        device = deviceManager.Devices.Current
                        IsProductFound = True
                        Exit For
                    End If
                Next

                If IsProductFound = False Then
                    If deviceManager.Devices.Select() = False Then
                        deviceManager.Close()
                        Exit Sub
                    End If
                    device = deviceManager.Devices.Current
                End If

                device.Open()

                'Scanning options   
                device.AcquiredImages.PdfMultiPage = True
                Try
                    device.DisableAfterAcquire = False
                    device.ShowIndicators = False
                Catch ex As Exception
                End Try
                SetScanParameters(device)

                ' DisableAfterAcquire is set again here in its own Try, apart from the shared
                ' block above. All three feeder settings are applied before checking whether paper
                ' is loaded.
                If device.FeederPresent = True Then
                    Try
                        device.DisableAfterAcquire = False
                    Catch ex As Exception
                    End Try

                    Try
                        device.DocumentFeeder.Enabled = True
                    Catch ex As Exception
                    End Try

                    Try
                        device.DocumentFeeder.AutoFeed()
                    Catch ex As Exception
                    End Try

                    Try
                        device.XferCount = -1
                    Catch ex As Exception
                    End Try

                    If device.DocumentFeeder.Loaded = True Then
                        ' Each pass is one batch. The inner loop runs AcquireModal until None;
                        ' then the device is closed and reopened, and another pass starts if the
                        ' feeder still reports paper.
                        While device.DocumentFeeder.Loaded = True
                            ' Parameters are reapplied at the start of each batch because the
                            ' previous batch ended by reopening the device.
                            SetScanParameters(device)
                            Do While state <> AcquireModalState.None
                                state = device.AcquireModal
                                Select Case state
                                    Case AcquireModalState.ImageAcquired
                                        ' Saves the newest image, as in Protocol1's loaded-feeder
                                        ' path.
                                        device.AcquiredImages.Item(device.AcquiredImages.Count - 1).Save(FileName)
                                        count = count + 1
                                    ' In this loop a completed batch does nothing and leaves the
                                    ' device open, because the outer loop closes and reopens the
                                    ' device itself after each batch. An error or cancel ends
                                    ' all batches.
                                    Case AcquireModalState.MultipleTransfersCompleted
                                    Case AcquireModalState.AcquireError
                                        ' Exit While leaves the outer batch loop, not only the Do
                                        ' loop, so no further batch runs and control reaches the
                                        ' final close.
                                        Exit While
                                    Case AcquireModalState.AcquireCanceled
                                        Exit While
                                End Select

                            Loop

                            ' After the reopen, only feeder presence is checked here; the While
                            ' condition then checks again whether paper is loaded.
                            device.Close()
                            device.Open()
                            If device.FeederPresent = False Then
                                Exit While
                            End If
                            ' count and state are reset so the next batch's Do loop runs from a
                            ' fresh start.
                            count = 0
                            state = AcquireModalState.ImageAcquired
                        End While
                    Else
                        ' Feeder present but no paper: acquisition runs with the feeder settings
                        ' already applied above and saves pages by position.
                        Do While state <> AcquireModalState.None
                            state = device.AcquireModal()
                            Select Case state
                                Case AcquireModalState.ImageAcquired
                                    device.AcquiredImages.Item(count).Save(FileName)
                                    count = count + 1
                                Case AcquireModalState.MultipleTransfersCompleted
                                    CloseDeviceAndDeviceManager(deviceManager, device)
                                Case AcquireModalState.AcquireError
                                    CloseDeviceAndDeviceManager(deviceManager, device)
                                Case AcquireModalState.AcquireCanceled
                                    CloseDeviceAndDeviceManager(deviceManager, device)
                            End Select
                        Loop
                    End If
                Else
                    Do While state <> AcquireModalState.None
                        state = device.AcquireModal()
                        Select Case state
                            Case AcquireModalState.ImageAcquired
                                device.AcquiredImages.Item(count).Save(FileName)
                                count = count + 1
                            Case AcquireModalState.MultipleTransfersCompleted
                                CloseDeviceAndDeviceManager(deviceManager, device)
                            Case AcquireModalState.AcquireError
                                CloseDeviceAndDeviceManager(deviceManager, device)
                            Case AcquireModalState.AcquireCanceled
                                CloseDeviceAndDeviceManager(deviceManager, device)
                        End Select
                    Loop
                End If

                ' Reached after every branch above, including an Exit While out of the batch loop.
                CloseDeviceAndDeviceManager(deviceManager, device)
            End Using
        Catch ex As TwainException
            MessageBox.Show("An error has occured while scanning")
            MessageBox.Show(ex.ToString())
        End Try

        If System.IO.File.Exists(FileName) Then
            OpenWithViewer(FileName)
            If MessageBox.Show("Do you wish to save the scanned image?", "Scan Validation", MessageBoxButtons.YesNo, MessageBoxIcon.QUESTION, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                SaveScanToDB(FileName)
                RaiseEvent Populate()

            Else
                Try
                    IO.File.Delete(FileName)
                Catch ex As Exception
                    MessageBox.Show(ex.ToString)
                End Try
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same flow as Protocol1, with extra diagnostic entries for the device count and for each
    ''' product name examined during the search. Its feeder-present-but-empty branch saves the
    ''' newest image at Count - 1, while its no-feeder branch saves by position.
    ''' </summary>
    Private Sub Protocol3()
        'TEMP PROTOCOL
        'NOTHING IN DOC FEEDER... Gets by Single page load
        'NOTHING IN DOC FEEDER... Gets by UPS page load
        'NOTHING IN DOC FEEDER... freezes on Patient stuff load

        Dim count As Integer
        Dim device As Vintasoft.Twain.Device
        Dim state As AcquireModalState
        Dim IsProductFound As Boolean = False
        Dim FileName As String = ""

        state = AcquireModalState.ImageAcquired
        If cbProblemResolution.Checked = True Then
            LogErrorToFile("**** Start Protocol 3 ****")
        End If
        FileName = CreateDirectory(ScanPath, PatientId.ToString) & _
                   "ScannedImage_" & _
                   Format(Now, "yyyy_MM_dd_hh_mm_ss_tt") & FileType
        If cbProblemResolution.Checked = True Then
            LogErrorToFile("**** after file name ****")
        End If


        Try
            Using deviceManager As New DeviceManager()
                deviceManager.Open()
                If deviceManager.Devices.Count = 0 Then
                    deviceManager.Close()
                    MessageBox.Show("No devices found.")
                    Exit Sub
                End If
                If (ScanLogging = "Y") Then
                    TwainEnvironment.EnableDebugging("c:\vstwain.log")
                    TwainEnvironment.DebugLevel = DebugLevel.High
                End If
                If cbProblemResolution.Checked = True Then
                    LogErrorToFile("**** before devicemanager count ****")
                    ' The count is logged before the search, so a missing or renamed scanner shows
                    ' up as a count plus a list of names to compare with ScanDevice.
                    LogErrorToFile("**** devicemanager count = " & deviceManager.Devices.Count.ToString & "****")
                End If

                For I = 0 To deviceManager.Devices.Count - 1
                    If cbProblemResolution.Checked = True Then
                        ' Each name is logged before it is compared, so the log lists every device
                        ' up to and including the match.
                        LogErrorToFile("**** Device Name: " & deviceManager.Devices(I).Info.ProductName & " ****")
                    End If

                    If deviceManager.Devices(I).Info.ProductName = ScanDevice Then
                        deviceManager.Devices.CurrentIndex = I
                        device = deviceManager.Devices.Current
                        IsProductFound = True
                        Exit For
                    End If
                Next
                If cbProblemResolution.Checked = True Then
                    LogErrorToFile("**** after devicemanager count ****")
                End If
                If IsProductFound = False Then
                    If deviceManager.Devices.Select() = False Then
                        deviceManager.Close()
                        Exit Sub
                    End If
                    device = deviceManager.Devices.Current
                End If


                device.Open()
                If cbProblemResolution.Checked = True Then
                    LogErrorToFile("**** after device open ****")
                End If
                'Scanning options   
                If cbProblemResolution.Checked = True Then
                    LogErrorToFile("**** before PdfMultiPage ****")
                End If

                device.AcquiredImages.PdfMultiPage = True
                If cbProblemResolution.Checked = True Then
                    LogErrorToFile("**** after PdfMultiPage ****")
                End If
                Try
                    device.DisableAfterAcquire = False
                    device.ShowIndicators = False
                Catch ex As Exception
                End Try
                If cbProblemResolution.Checked = True Then
                    LogErrorToFile("**** before SetScanParameters ****")
                End If

                SetScanParameters(device)
                If cbProblemResolution.Checked = True Then
                    LogErrorToFile("**** before check feeder present ****")
                End If


                If device.FeederPresent = True Then
                    SetScanParameters(device)

                    'set scanner to Document feeder
                    If device.DocumentFeeder.Loaded = True Then 'document loaded
                        If cbProblemResolution.Checked = True Then
                            LogErrorToFile("before DocumentFeeder enabled ")
                        End If

                        Try
                            device.DocumentFeeder.Enabled = True
                        Catch ex As Exception
                        End Try

                        If cbProblemResolution.Checked = True Then
                            LogErrorToFile("before xfercount: ")
                        End If

                        Try
                            device.XferCount = -1
                        Catch ex As Exception
                        End Try


                        If cbProblemResolution.Checked = True Then
                            LogErrorToFile("before auto feed")
                        End If

                        Try
                            device.DocumentFeeder.AutoFeed()
                        Catch ex As Exception
                        End Try
                        If cbProblemResolution.Checked = True Then
                            LogErrorToFile("before start while")
                        End If

                        Do While state <> AcquireModalState.None
                            state = device.AcquireModal()

                            Select Case state

                                Case AcquireModalState.ImageAcquired
                                    If cbProblemResolution.Checked = True Then
                                        LogErrorToFile("device.AcquiredImages.Count: " & device.AcquiredImages.Count.ToString)
                                    End If
                                    device.AcquiredImages.Item(device.AcquiredImages.Count - 1).Save(FileName)
                                    count = count + 1
                                Case AcquireModalState.MultipleTransfersCompleted
                                    CloseDeviceAndDeviceManager(deviceManager, device)
                                Case AcquireModalState.AcquireError
                                    CloseDeviceAndDeviceManager(deviceManager, device)
                                Case AcquireModalState.AcquireCanceled
                                    CloseDeviceAndDeviceManager(deviceManager, device)
                            End Select

                        Loop
                    Else
                        If cbProblemResolution.Checked = True Then
                            LogErrorToFile("Nothing in feeder")
                        End If
                        Try
                            device.DocumentFeeder.Enabled = False
                        Catch ex As Exception
                        End Try

                        Do While state <> AcquireModalState.None
                            state = device.AcquireModal()
                            Select Case state
                                Case AcquireModalState.ImageAcquired
                                    ' Unlike Protocol1's matching branch, this one takes the
                                    ' newest image rather than indexing by count.
                                    device.AcquiredImages.Item(device.AcquiredImages.Count - 1).Save(FileName)
                                    count = count + 1
                                Case AcquireModalState.MultipleTransfersCompleted
                                    CloseDeviceAndDeviceManager(deviceManager, device)
                                Case AcquireModalState.AcquireError
                                    CloseDeviceAndDeviceManager(deviceManager, device)
                                Case AcquireModalState.AcquireCanceled
                                    CloseDeviceAndDeviceManager(deviceManager, device)
                            End Select
                        Loop
                    End If

                Else
                    If cbProblemResolution.Checked = True Then
                        LogErrorToFile("There is no feeder at all")
                    End If
                    Try
                        device.DocumentFeeder.Enabled = False
                    Catch ex As Exception
                    End Try
                    Do While state <> AcquireModalState.None
                        state = device.AcquireModal()
                        Select Case state
                            Case AcquireModalState.ImageAcquired
                                ' Without a feeder the page is saved by position, as in Protocol1.
                                device.AcquiredImages.Item(count).Save(FileName)
                                count = count + 1
                            Case AcquireModalState.MultipleTransfersCompleted
                                CloseDeviceAndDeviceManager(deviceManager, device)
                            Case AcquireModalState.AcquireError
                                CloseDeviceAndDeviceManager(deviceManager, device)
                            Case AcquireModalState.AcquireCanceled
                                CloseDeviceAndDeviceManager(deviceManager, device)
                        End Select
                    Loop
                End If

                CloseDeviceAndDeviceManager(deviceManager, device)
            End Using
        Catch ex As TwainException
            MessageBox.Show("An error has occured while scanning")
            MessageBox.Show(ex.ToString())
        End Try

        If cbProblemResolution.Checked = True Then
            LogErrorToFile("**** Before check file exists ****")
        End If
        If System.IO.File.Exists(FileName) Then
            OpenWithViewer(FileName)
            If MessageBox.Show("Do you wish to save the scanned image?", "Scan Validation", MessageBoxButtons.YesNo, MessageBoxIcon.QUESTION, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                SaveScanToDB(FileName)
                RaiseEvent Populate()

            Else
                Try
                    IO.File.Delete(FileName)
                Catch ex As Exception
                    MessageBox.Show(ex.ToString)
                End Try
            End If
        End If

        If cbProblemResolution.Checked = True Then
            LogErrorToFile("**** End Protocol 3 ****")
        End If

    End Sub

    ''' <summary>
    ''' Same flow and diagnostic logging as Protocol1. The difference is TransferMode: it is set to
    ''' Native after the parameters are applied, and set again after AutoFeed in the loaded-feeder
    ''' path, where it is the last setting made before acquisition.
    ''' </summary>
    Private Sub Protocol4()
        Dim count As Integer
        Dim device As Vintasoft.Twain.Device
        Dim state As AcquireModalState
        Dim IsProductFound As Boolean = False
        Dim FileName As String = ""
        Dim I As Integer

        state = AcquireModalState.ImageAcquired

        If cbProblemResolution.Checked = True Then
            LogErrorToFile("**** Start Protocol 4 ****")
        End If

        FileName = CreateDirectory(ScanPath, PatientId.ToString) & _
            "ScannedImage_" & _
            Format(Now, "yyyy_MM_dd_hh_mm_ss_tt") & FileType
        If cbProblemResolution.Checked = True Then
            LogErrorToFile("**** after file name ****")
        End If

        Try
            Using deviceManager As New DeviceManager()
                deviceManager.Open()
                If deviceManager.Devices.Count = 0 Then
                    deviceManager.Close()
                    MessageBox.Show("No devices found.")
                    Exit Sub
                End If
                If (ScanLogging = "Y") Then
                    TwainEnvironment.EnableDebugging("c:\vstwain.log")
                    TwainEnvironment.DebugLevel = DebugLevel.High
                End If
                If cbProblemResolution.Checked = True Then
                    LogErrorToFile("**** before devicemanager count ****")
                End If

                For I = 0 To deviceManager.Devices.Count - 1
                    If deviceManager.Devices(I).Info.ProductName = ScanDevice Then
                        deviceManager.Devices.CurrentIndex = I
                        device = deviceManager.Devices.Current
                        IsProductFound = True
                        Exit For
                    End If
                Next

                If cbProblemResolution.Checked = True Then
                    LogErrorToFile("**** after devicemanager count ****")
                End If
                If IsProductFound = False Then

                    If deviceManager.Devices.Select() = False Then
                        deviceManager.Close()
                        Exit Sub
                    End If
                    device = deviceManager.Devices.Current
                End If

                device.Open()

                'Scanning options   
                device.AcquiredImages.PdfMultiPage = True
                Try
                    device.DisableAfterAcquire = False
                    device.ShowIndicators = False
                Catch ex As Exception
                End Try
                SetScanParameters(device)
                ' In native transfer mode the TWAIN source hands over each page as one in-memory
                ' bitmap, rather than through a file or buffered memory transfer.
                device.TransferMode = TransferMode.Native

                If device.FeederPresent = True Then
                    SetScanParameters(device)

                    'set scanner to Document feeder
                    If device.DocumentFeeder.Loaded = True Then 'document loaded
                        If cbProblemResolution.Checked = True Then
                            LogErrorToFile("before DocumentFeeder enabled ")
                        End If
                        Try
                            device.DocumentFeeder.Enabled = True
                        Catch ex As Exception
                        End Try

                        If cbProblemResolution.Checked = True Then
                            LogErrorToFile("before xfercount: ")
                        End If
                        Try
                            device.XferCount = -1
                        Catch ex As Exception
                        End Try

                        If cbProblemResolution.Checked = True Then
                            LogErrorToFile("before auto feed")
                        End If

                        Try
                            device.DocumentFeeder.AutoFeed()
                        Catch ex As Exception
                        End Try

                        ' Repeated after the feeder settings, so Native is the last value set
                        ' before AcquireModal in this path.
                        device.TransferMode = TransferMode.Native

                        If cbProblemResolution.Checked = True Then
                            LogErrorToFile("before start while")
                        End If

                        Do While state <> AcquireModalState.None
                            If cbProblemResolution.Checked = True Then
                                LogErrorToFile("before Aquire Modal")
                            End If
                            state = device.AcquireModal()
                            If cbProblemResolution.Checked = True Then
                                LogErrorToFile("after Aquire Modal")
                            End If
                            If cbProblemResolution.Checked = True Then
                                LogErrorToFile("Modal State: " & state.ToString)
                            End If
                            If cbProblemResolution.Checked = True Then
                                LogErrorToFile("BEFORE ACTUAL device.AcquiredImages.Count: " & device.AcquiredImages.Count.ToString)
                            End If

                            Select Case state

                                Case AcquireModalState.ImageAcquired
                                    If cbProblemResolution.Checked = True Then
                                        LogErrorToFile("device.AcquiredImages.Count: " & device.AcquiredImages.Count.ToString)
                                    End If
                                    device.AcquiredImages.Item(device.AcquiredImages.Count - 1).Save(FileName)
                                    count = count + 1
                                Case AcquireModalState.MultipleTransfersCompleted
                                    CloseDeviceAndDeviceManager(deviceManager, device)
                                Case AcquireModalState.AcquireError
                                    CloseDeviceAndDeviceManager(deviceManager, device)
                                Case AcquireModalState.AcquireCanceled
                                    CloseDeviceAndDeviceManager(deviceManager, device)
                            End Select

                        Loop
                    Else
                        If cbProblemResolution.Checked = True Then
                            LogErrorToFile("Nothing in feeder")
                        End If
                        Try
                            device.DocumentFeeder.Enabled = False
                        Catch ex As Exception
                        End Try
                        Do While state <> AcquireModalState.None
                            state = device.AcquireModal()
                            Select Case state
                                Case AcquireModalState.ImageAcquired
                                    ' The empty-feeder path here saves by position, as in
                                    ' Protocol1.
                                    device.AcquiredImages.Item(count).Save(FileName)
                                    count = count + 1
                                Case AcquireModalState.MultipleTransfersCompleted
                                    CloseDeviceAndDeviceManager(deviceManager, device)
                                Case AcquireModalState.AcquireError
                                    CloseDeviceAndDeviceManager(deviceManager, device)
                                Case AcquireModalState.AcquireCanceled
                                    CloseDeviceAndDeviceManager(deviceManager, device)
                            End Select
                        Loop
                    End If

                Else
                    If cbProblemResolution.Checked = True Then
                        LogErrorToFile("There is no feeder at all")
                    End If
                    Try
                        device.DocumentFeeder.Enabled = False
                    Catch ex As Exception
                    End Try
                    Do While state <> AcquireModalState.None
                        state = device.AcquireModal()
                        Select Case state
                            Case AcquireModalState.ImageAcquired
                                device.AcquiredImages.Item(count).Save(FileName)
                                count = count + 1
                            Case AcquireModalState.MultipleTransfersCompleted
                                CloseDeviceAndDeviceManager(deviceManager, device)
                            Case AcquireModalState.AcquireError
                                CloseDeviceAndDeviceManager(deviceManager, device)
                            Case AcquireModalState.AcquireCanceled
                        End Select
                    Loop
                End If

                ' Runs after every branch above; the device is closed only if it is still Opened.
                CloseDeviceAndDeviceManager(deviceManager, device)
            End Using
        Catch ex As TwainException
            MessageBox.Show("An error has occured while scanning")
            MessageBox.Show(ex.ToString())
        End Try

        If cbProblemResolution.Checked = True Then
            LogErrorToFile("**** Before check file exists ****")
        End If
        If System.IO.File.Exists(FileName) Then
            OpenWithViewer(FileName)
            If MessageBox.Show("Do you wish to save the scanned image?", "Scan Validation", MessageBoxButtons.YesNo, MessageBoxIcon.QUESTION, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                SaveScanToDB(FileName)
                RaiseEvent Populate()

            Else
                Try
                    IO.File.Delete(FileName)
                Catch ex As Exception
                    MessageBox.Show(ex.ToString)
                End Try
            End If
        End If

        If cbProblemResolution.Checked = True Then
            LogErrorToFile("**** End Protocol 1 ****")
        End If

    End Sub

    ''' <summary>
    ''' Applies the form's choices to an open device. In advanced mode it only turns on the device's
    ''' own interface, which then decides resolution, colour and compression. In easy mode it sets
    ''' resolution and pixel type from the radio buttons. It picks a PDF compression to suit the
    ''' colour depth, which a recognised ScanCompression may replace. It also turns on multi-page
    ''' TIFF with automatic compression, and duplex when ticked. Failures in the resolution and
    ''' colour steps are logged without stopping the scan.
    ''' </summary>
    Private Sub SetScanParameters(ByRef vsTwain1 As Vintasoft.Twain.Device)

        If rbAdvancedScan.Checked Then
            vsTwain1.ShowUI = True
        Else
            vsTwain1.ShowUI = False

            Try
                ' Low, medium and otherwise high give 100, 200 and 300 dots per inch on both axes;
                ' the last branch also covers the case where no quality button is checked.
                If rbQualityLow.Checked Then
                    vsTwain1.Resolution = New Vintasoft.Twain.Resolution(100, 100)
                ElseIf rbQualityMed.Checked Then
                    vsTwain1.Resolution = New Vintasoft.Twain.Resolution(200, 200)
                Else
                    vsTwain1.Resolution = New Vintasoft.Twain.Resolution(300, 300)
                End If
            Catch ex As Exception
                logErrorToFile("Unable to set scan resolution")
            End Try

            Try
                ' Black-and-white and grey pages use lossless LZW, while palette and full colour
                ' use JPEG. The final branch also covers no colour button checked.
                If rbColorBlackWhite.Checked Then
                    vsTwain1.PixelType = PixelType.BW
                    vsTwain1.AcquiredImages.PdfImageCompression = Vintasoft.Twain.PdfImageCompression.Lzw
                ElseIf rbColorBlackWhiteGreyTones.Checked Then
                    vsTwain1.PixelType = PixelType.Gray
                    vsTwain1.AcquiredImages.PdfImageCompression = Vintasoft.Twain.PdfImageCompression.Lzw
                ElseIf rbColorLow.Checked Then
                    vsTwain1.PixelType = PixelType.Palette
                    vsTwain1.AcquiredImages.PdfImageCompression = Vintasoft.Twain.PdfImageCompression.Jpeg
                Else
                    vsTwain1.PixelType = PixelType.RGB
                    vsTwain1.AcquiredImages.PdfImageCompression = Vintasoft.Twain.PdfImageCompression.Jpeg
                End If
            Catch ex As Exception
                logErrorToFile("Unable to set scan compression")
            End Try


            ' A recognised ScanCompression replaces the colour-based compression, but only for PDF
            ' output. Example: rbColorHigh with ScanCompression LZW scans in RGB and stores with
            ' LZW. A value outside the five names leaves the JPEG choice.
            If FileType.ToLower = ".pdf" Then
                If ScanCompression <> "" Then
                    If ScanCompression = "CcittFax" Then
                        vsTwain1.AcquiredImages.PdfImageCompression = Vintasoft.Twain.PdfImageCompression.CcittFax
                    ElseIf ScanCompression = "LZW" Then
                        vsTwain1.AcquiredImages.PdfImageCompression = Vintasoft.Twain.PdfImageCompression.Lzw
                    ElseIf ScanCompression = "JPEG" Then
                        vsTwain1.AcquiredImages.PdfImageCompression = Vintasoft.Twain.PdfImageCompression.Jpeg
                    ElseIf ScanCompression = "Auto" Then
                        vsTwain1.AcquiredImages.PdfImageCompression = Vintasoft.Twain.PdfImageCompression.Auto
                    ElseIf ScanCompression = "None" Then
                        vsTwain1.AcquiredImages.PdfImageCompression = Vintasoft.Twain.PdfImageCompression.None
                    End If
                End If
            End If
            ' The TIFF settings are applied whatever FileType is, so a TIFF image type gets
            ' multi-page files with compression chosen by the library.
            vsTwain1.AcquiredImages.TiffCompression = Vintasoft.Twain.TiffCompression.Auto
            vsTwain1.AcquiredImages.TiffMultiPage = True

            ' enable duplex if checked
            If cbDuplexScanning.Checked Then
                ' Duplex is only ever switched on here; an unticked box leaves the device's
                ' current duplex setting.
                vsTwain1.DocumentFeeder.DuplexEnabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds Path\DirectoryToCreate\ and creates every missing folder along it; a folder that
    ''' already exists is left as is. The trailing backslash lets callers append a file name
    ''' directly. Example: D:\Scans and 42 give D:\Scans\42\.
    ''' </summary>
    Private Function CreateDirectory(ByVal Path As String, ByVal DirectoryToCreate As String) As String
        Dim sOut As String = Path + "\" + DirectoryToCreate + "\"
        'make sure directory exists
        IO.Directory.CreateDirectory(sOut)

        Return sOut
    End Function

    ''' <summary>
    ''' Records a kept scan in one SQL batch. It takes the table-wide highest image_id and
    ''' sequence_no, adds one to each, and inserts a row with the patient, selected image type, file
    ''' path, adjusted date, description and summary flag. Database errors are shown to the user and
    ''' not passed back to the caller.
    ''' </summary>
    Private Sub SaveScanToDB(ByVal ScanFile As String)
        Dim lcQuery As String
        ' xact_abort makes any runtime error roll back the whole transaction, so a failed batch
        ' leaves no partial insert.
        lcQuery = "set xact_abort on begin tran declare @nMaxId  int, @nSeqNo int "
        ' updlock with holdlock keeps the rows that were read locked until commit, so two scans
        ' saved at the same time cannot read the same maximum and insert the same ids.
        lcQuery &= " select @nMaxId = max(image_id), @nSeqNo = max(sequence_no) from patient_images with (updlock, holdlock) "
        ' An empty table yields null maxima, which start at 0, so the first row gets image_id 1
        ' and sequence_no 1.
        lcQuery &= " if @nMaxId is null select @nMaxId = 0 if @nSeqNo is null select @nSeqNo = 0 "
        ' Example: with highest image_id 17 and highest sequence_no 9, the new row gets 18 and 10.
        ' Both numbers come from the whole table, not from this patient's rows.
        lcQuery &= " select @nMaxId = @nMAxId + 1 select @nSeqNo = @nSeqNo + 1 "
        lcQuery &= " insert into patient_images (patient_id, image_id, image_type_id, image_path, image_dt, row_version, sequence_no, description, display_on_summary) values ("
        lcQuery &= PatientId.ToString & ", @nMaxId, "
        ' The image type, file path and description each pass through FixQuotesForSql before being
        ' embedded as quoted literals.
        lcQuery &= "'" & FixQuotesForSql(cmbImageTypeId.SelectedValue.ToString) & "', "
        ' image_dt is computed on the server by dbo.offsetdate from gTimeOffset, and row_version
        ' starts at 1.
        lcQuery &= "'" & FixQuotesForSql(ScanFile) & "', dbo.offsetdate(" & gTimeOffset.ToString & "), 1, @nSeqNo, "
        lcQuery &= "'" & FixQuotesForSql(txtDescription.Text) & "',"
        ' display_on_summary stores 'Y' when ticked and null otherwise.
        If cbDisplayOnSummary.Checked Then
            lcQuery &= "'Y'"
        Else
            lcQuery &= "null"
        End If
        lcQuery &= ") commit tran"
        Try
            dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, lcQuery)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try


    End Sub

    ''' <summary>
    ''' Opens the capability window for the configured scanner, found by exact product name or
    ''' chosen by the user, using the same search as the scan routines. TWAIN device and capability
    ''' exceptions raised there are shown as error messages, and the Using block disposes the
    ''' manager afterwards.
    ''' </summary>
    Private Sub pbGetActions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbGetActions.Click


        Dim device As Vintasoft.Twain.Device
        Dim IsProductFound As Boolean = False

        Using deviceManager As New DeviceManager()
            deviceManager.Open()

            ' if no device available, tell the user
            If deviceManager.Devices.Count = 0 Then
                deviceManager.Close()
                MessageBox.Show("No devices found.")
                Return
            End If

            For I = 0 To deviceManager.Devices.Count - 1
                If deviceManager.Devices(I).Info.ProductName = ScanDevice Then
                    deviceManager.Devices.CurrentIndex = I
                    device = deviceManager.Devices.Current
                    IsProductFound = True
                    Exit For
                End If
            Next

            If IsProductFound = False Then
                If deviceManager.Devices.Select() = False Then
                    deviceManager.Close()
                    Return
                End If
                device = deviceManager.Devices.Current
            End If


            Try
                ' The device is passed without being opened here. The window is modal, so the
                ' device manager stays open until the window closes.
                Dim deviceCaps As New DevCapsForm(device)
                deviceCaps.ShowDialog()
            Catch deviceError As TwainDeviceException
                MessageBox.Show(deviceError.Message, "Device error", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
            Catch capabilityError As TwainDeviceCapabilityException
                MessageBox.Show(capabilityError.Message, "Device capability error", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Once loading is over, choosing an image type reads its file_type. When file_type is set, the
    ''' handler switches to easy scanning and sets FileType, and a JPG type also picks medium
    ''' quality and high colour. An empty or missing file_type leaves FileType and the options
    ''' unchanged, so the previous type's extension stays in force.
    ''' </summary>
    Private Sub cmbImageTypeId_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbImageTypeId.SelectedIndexChanged
        Dim drRet As SqlClient.SqlDataReader
        Dim lcType As String = ""
        ' Skipped until Load has finished, so the combo fill during construction runs no query.
        If Not bLoading Then
            If Me.cmbImageTypeId.Text <> "" Then
                Dim lnImageTypeId As String = cmbImageTypeId.SelectedValue.ToString
                ' The selected value is compared as a quoted string literal after FixQuotesForSql.
                Dim lcQuery As String = "select file_type from image_type where image_type_id = '" & FixQuotesForSql(lnImageTypeId) & "'"
                drRet = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, lcQuery)
                ' When no row matches, lcType stays empty and nothing below changes.
                If drRet.Read Then
                    lcType = swglobals.sNullToEmpty(drRet("file_type")).Trim
                End If
                drRet.Close()

                If lcType <> "" Then
                    rbEasyScan.Checked = True
                    ' Example: file_type PDF gives .PDF, which SetScanParameters still treats as
                    ' PDF because it lowercases before comparing. file_type JPG gives .JPG, and
                    ' ScanCompression is then not applied.
                    FileType = "." & lcType
                    ' The trimmed stored value is compared as is. For JPG, the next
                    ' SetScanParameters call uses 200 dpi, RGB and JPEG compression.
                    If lcType = "JPG" Then
                        rbQualityMed.Checked = True
                        rbColorHigh.Checked = True

                    ElseIf lcType = "TIFF" Then

                    End If
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Closes the device only while its state is Opened, so a call after an earlier close does not
    ''' close the device again. The manager is closed on every call.
    ''' </summary>
    Private Shared Sub CloseDeviceAndDeviceManager(ByVal deviceManager As DeviceManager, ByVal device As Device)
        If device.State = DeviceState.Opened Then
            device.Close()
        End If
        deviceManager.Close()
    End Sub

End Class
