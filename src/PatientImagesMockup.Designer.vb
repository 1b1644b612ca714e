Option Strict Off
Option Explicit On
Partial Class PatientImagesMockup
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave

    Friend WithEvents txtImageTypeId As Melralin.Solutions.swWindowControls.swTextBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents txtPatientId As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtImageId As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents ipPatientPictures As melralin.solutions.inkcontrols.swInkPicture
    Friend WithEvents InkToolBar1 As Leszynski.Ink.InkToolBar
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents zoomSlider As System.Windows.Forms.TrackBar
    Friend WithEvents SwLabel5 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel1 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents lnkNarrative As System.Windows.Forms.LinkLabel
    Friend WithEvents txtZoomFactor As Melralin.Solutions.swWindowControls.swTextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DrawingAttributes1 As Microsoft.Ink.DrawingAttributes = New Microsoft.Ink.DrawingAttributes()
        Dim DrawingAttributes2 As Microsoft.Ink.DrawingAttributes = New Microsoft.Ink.DrawingAttributes()
        Me.txtPatientId = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.txtImageId = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.ipPatientPictures = New melralin.solutions.inkcontrols.swInkPicture()
        Me.InkToolBar1 = New Leszynski.Ink.InkToolBar()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lnkNarrative = New System.Windows.Forms.LinkLabel()
        Me.zoomSlider = New System.Windows.Forms.TrackBar()
        Me.SwLabel5 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwLabel1 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtZoomFactor = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.txtImageTypeId = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.pnlStandard.SuspendLayout()
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ipPatientPictures, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.zoomSlider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlStandard
        '
        Me.pnlStandard.Controls.Add(Me.SwLabel1)
        Me.pnlStandard.Controls.Add(Me.SwLabel5)
        Me.pnlStandard.Controls.Add(Me.zoomSlider)
        Me.pnlStandard.Size = New System.Drawing.Size(80, 528)
        Me.pnlStandard.Controls.SetChildIndex(Me.zoomSlider, 0)
        Me.pnlStandard.Controls.SetChildIndex(Me.swButtonClose, 0)
        Me.pnlStandard.Controls.SetChildIndex(Me.SwLabel5, 0)
        Me.pnlStandard.Controls.SetChildIndex(Me.SwLabel1, 0)
        '
        'txtPatientId
        '
        Me.txtPatientId.EnableSpellChecking = False
        Me.txtPatientId.Location = New System.Drawing.Point(536, 8)
        Me.txtPatientId.MaxLength = 14
        Me.txtPatientId.Name = "txtPatientId"
        Me.txtPatientId.Size = New System.Drawing.Size(59, 24)
        Me.txtPatientId.TabIndex = 11
        Me.txtPatientId.Visible = False
        Me.txtPatientId.Z_Val_FieldReference = Nothing
        Me.txtPatientId.Z_Val_MaskEdit = ""
        Me.txtPatientId.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtPatientId.Z_Val_Required = False
        Me.txtPatientId.Z_Val_ShowErrorIcon = False
        Me.txtPatientId.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtPatientId.Z_Val_ValidText = Nothing
        Me.txtPatientId.ZColumnName = "patient_id"
        Me.txtPatientId.ZControlId = 0
        Me.txtPatientId.ZDataType = "Number"
        Me.txtPatientId.ZIsKey = True
        Me.txtPatientId.ZNotesMiscKey = False
        Me.txtPatientId.ZScreenPartId = 0
        Me.txtPatientId.ZTableName = Nothing
        '
        'txtImageId
        '
        Me.txtImageId.EnableSpellChecking = False
        Me.txtImageId.Location = New System.Drawing.Point(600, 8)
        Me.txtImageId.MaxLength = 14
        Me.txtImageId.Name = "txtImageId"
        Me.txtImageId.Size = New System.Drawing.Size(59, 24)
        Me.txtImageId.TabIndex = 14
        Me.txtImageId.Visible = False
        Me.txtImageId.Z_Val_FieldReference = Nothing
        Me.txtImageId.Z_Val_MaskEdit = ""
        Me.txtImageId.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtImageId.Z_Val_Required = False
        Me.txtImageId.Z_Val_ShowErrorIcon = False
        Me.txtImageId.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtImageId.Z_Val_ValidText = Nothing
        Me.txtImageId.ZColumnName = "image_id"
        Me.txtImageId.ZControlId = 0
        Me.txtImageId.ZDataType = "Number"
        Me.txtImageId.ZIsKey = True
        Me.txtImageId.ZNotesMiscKey = False
        Me.txtImageId.ZScreenPartId = 0
        Me.txtImageId.ZTableName = Nothing
        '
        'ipPatientPictures
        '
        Me.ipPatientPictures.BackColor = System.Drawing.Color.White
        Me.ipPatientPictures.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ipPatientPictures.InkEnabled = False
        Me.ipPatientPictures.Location = New System.Drawing.Point(0, 0)
        Me.ipPatientPictures.MarginX = -2147483648
        Me.ipPatientPictures.MarginY = -2147483648
        Me.ipPatientPictures.Name = "ipPatientPictures"
        Me.ipPatientPictures.Size = New System.Drawing.Size(634, 528)
        Me.ipPatientPictures.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.ipPatientPictures.TabIndex = 15
        Me.ipPatientPictures.ZColumnName = "notes"
        Me.ipPatientPictures.ZControlId = 0
        Me.ipPatientPictures.ZTableName = Nothing
        '
        'InkToolBar1
        '
        Me.InkToolBar1.AutoSize = False
        Me.InkToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton3, Me.ToolBarButton4, Me.ToolBarButton5})
        Me.InkToolBar1.ButtonSize = New System.Drawing.Size(31, 30)
        DrawingAttributes1.AntiAliased = True
        DrawingAttributes1.Color = System.Drawing.Color.Yellow
        DrawingAttributes1.FitToCurve = False
        DrawingAttributes1.Height = 600.0!
        DrawingAttributes1.IgnorePressure = False
        DrawingAttributes1.PenTip = Microsoft.Ink.PenTip.Rectangle
        DrawingAttributes1.RasterOperation = Microsoft.Ink.RasterOperation.MaskPen
        DrawingAttributes1.Transparency = CType(178, Byte)
        DrawingAttributes1.Width = 100.0!
        Me.InkToolBar1.DefaultHighlighterSettings = DrawingAttributes1
        DrawingAttributes2.AntiAliased = True
        DrawingAttributes2.Color = System.Drawing.Color.Blue
        DrawingAttributes2.FitToCurve = True
        DrawingAttributes2.Height = 60.0!
        DrawingAttributes2.IgnorePressure = False
        DrawingAttributes2.PenTip = Microsoft.Ink.PenTip.Ball
        DrawingAttributes2.RasterOperation = Microsoft.Ink.RasterOperation.CopyPen
        DrawingAttributes2.Transparency = CType(0, Byte)
        DrawingAttributes2.Width = 60.0!
        Me.InkToolBar1.DefaultPenSettings = DrawingAttributes2
        Me.InkToolBar1.Dock = System.Windows.Forms.DockStyle.None
        Me.InkToolBar1.InkPictureBinding = Me.ipPatientPictures
        Me.InkToolBar1.Location = New System.Drawing.Point(8, 0)
        Me.InkToolBar1.Name = "InkToolBar1"
        Me.InkToolBar1.Size = New System.Drawing.Size(160, 34)
        Me.InkToolBar1.TabIndex = 0
        Me.InkToolBar1.Wrappable = False
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.ImageIndex = 0
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        Me.ToolBarButton1.ToolTipText = "Pen"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.ImageIndex = 1
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        Me.ToolBarButton2.ToolTipText = "Highlighter"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.ImageIndex = 2
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.ToolBarButton3.Visible = False
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.ImageIndex = 3
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        Me.ToolBarButton4.ToolTipText = "Eraser"
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.ImageIndex = 4
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.ToolTipText = "Lasso"
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.lnkNarrative)
        Me.Panel1.Controls.Add(Me.InkToolBar1)
        Me.Panel1.Controls.Add(Me.ipPatientPictures)
        Me.Panel1.Controls.Add(Me.txtImageTypeId)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(80, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(634, 528)
        Me.Panel1.TabIndex = 1
        '
        'lnkNarrative
        '
        Me.lnkNarrative.AutoSize = True
        Me.lnkNarrative.Location = New System.Drawing.Point(439, 6)
        Me.lnkNarrative.Name = "lnkNarrative"
        Me.lnkNarrative.Size = New System.Drawing.Size(184, 18)
        Me.lnkNarrative.TabIndex = 1
        Me.lnkNarrative.TabStop = True
        Me.lnkNarrative.Text = "Open Associated Narrative"
        Me.lnkNarrative.Visible = False
        Me.lnkNarrative.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'zoomSlider
        '
        Me.zoomSlider.BackColor = System.Drawing.Color.White
        Me.zoomSlider.LargeChange = 1
        Me.zoomSlider.Location = New System.Drawing.Point(16, 200)
        Me.zoomSlider.Maximum = 11
        Me.zoomSlider.Minimum = 1
        Me.zoomSlider.Name = "zoomSlider"
        Me.zoomSlider.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.zoomSlider.Size = New System.Drawing.Size(42, 288)
        Me.zoomSlider.TabIndex = 3
        Me.zoomSlider.Value = 6
        '
        'SwLabel5
        '
        Me.SwLabel5.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel5.Location = New System.Drawing.Point(16, 176)
        Me.SwLabel5.Name = "SwLabel5"
        Me.SwLabel5.Size = New System.Drawing.Size(56, 23)
        Me.SwLabel5.TabIndex = 2
        Me.SwLabel5.Text = "Larger"
        Me.SwLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel5.ZControlId = 0
        '
        'SwLabel1
        '
        Me.SwLabel1.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel1.Location = New System.Drawing.Point(12, 488)
        Me.SwLabel1.Name = "SwLabel1"
        Me.SwLabel1.Size = New System.Drawing.Size(60, 23)
        Me.SwLabel1.TabIndex = 4
        Me.SwLabel1.Text = "Smaller"
        Me.SwLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel1.ZControlId = 0
        '
        'txtZoomFactor
        '
        Me.txtZoomFactor.EnableSpellChecking = False
        Me.txtZoomFactor.Location = New System.Drawing.Point(328, 252)
        Me.txtZoomFactor.MaxLength = 14
        Me.txtZoomFactor.Name = "txtZoomFactor"
        Me.txtZoomFactor.Size = New System.Drawing.Size(59, 24)
        Me.txtZoomFactor.TabIndex = 0
        Me.txtZoomFactor.Visible = False
        Me.txtZoomFactor.Z_Val_FieldReference = Nothing
        Me.txtZoomFactor.Z_Val_MaskEdit = ""
        Me.txtZoomFactor.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtZoomFactor.Z_Val_Required = False
        Me.txtZoomFactor.Z_Val_ShowErrorIcon = False
        Me.txtZoomFactor.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtZoomFactor.Z_Val_ValidText = Nothing
        Me.txtZoomFactor.ZColumnName = "zoom_factor"
        Me.txtZoomFactor.ZControlId = 0
        Me.txtZoomFactor.ZDataType = "Number"
        Me.txtZoomFactor.ZIsKey = False
        Me.txtZoomFactor.ZNotesMiscKey = False
        Me.txtZoomFactor.ZScreenPartId = 0
        Me.txtZoomFactor.ZTableName = Nothing
        '
        'txtImageTypeId
        '
        Me.txtImageTypeId.EnableSpellChecking = False
        Me.txtImageTypeId.Location = New System.Drawing.Point(247, 282)
        Me.txtImageTypeId.MaxLength = 14
        Me.txtImageTypeId.Name = "txtImageTypeId"
        Me.txtImageTypeId.Size = New System.Drawing.Size(59, 24)
        Me.txtImageTypeId.TabIndex = 16
        Me.txtImageTypeId.Z_Val_FieldReference = Nothing
        Me.txtImageTypeId.Z_Val_MaskEdit = ""
        Me.txtImageTypeId.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtImageTypeId.Z_Val_Required = False
        Me.txtImageTypeId.Z_Val_ShowErrorIcon = False
        Me.txtImageTypeId.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtImageTypeId.Z_Val_ValidText = Nothing
        Me.txtImageTypeId.ZColumnName = "image_type_id"
        Me.txtImageTypeId.ZControlId = 0
        Me.txtImageTypeId.ZDataType = "Number"
        Me.txtImageTypeId.ZIsKey = False
        Me.txtImageTypeId.ZNotesMiscKey = False
        Me.txtImageTypeId.ZScreenPartId = 0
        Me.txtImageTypeId.ZTableName = Nothing
        '
        'PatientImagesMockup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 17)
        Me.ClientSize = New System.Drawing.Size(714, 528)
        Me.Controls.Add(Me.txtZoomFactor)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.txtImageId)
        Me.Controls.Add(Me.txtPatientId)
        Me.MaximizeBox = True
        Me.Name = "PatientImagesMockup"
        Me.Text = "Patient Image Edit"
        Me.ZTableName = "patient_images"
        Me.Controls.SetChildIndex(Me.pnlStandard, 0)
        Me.Controls.SetChildIndex(Me.txtPatientId, 0)
        Me.Controls.SetChildIndex(Me.txtImageId, 0)
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        Me.Controls.SetChildIndex(Me.txtZoomFactor, 0)
        Me.pnlStandard.ResumeLayout(False)
        Me.pnlStandard.PerformLayout()
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ipPatientPictures, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.zoomSlider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
