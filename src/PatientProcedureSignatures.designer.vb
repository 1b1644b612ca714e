<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PatientProcedureSignatures
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PatientProcedureSignatures))
        Me.AxSigPlus1 = New AxSIGPLUSLib.AxSigPlus()
        Me.lblInstructions = New Melralin.Solutions.swWindowControls.swLabel()
        Me.btnClear = New Melralin.Solutions.swWindowControls.swButtonGeneric()
        Me.fgProcedures = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.SwLabel1 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtPatientName = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.ipMisc1 = New melralin.solutions.inkcontrols.swInkPicture()
        Me.pnlStandard.SuspendLayout()
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).BeginInit()
        If (melralin.solutions.globals.swglobals.gCaptureSignatureOnScreen = False) Then
            CType(Me.AxSigPlus1, System.ComponentModel.ISupportInitialize).BeginInit()
        End If
        CType(Me.fgProcedures, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ipMisc1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlStandard
        '
        Me.pnlStandard.Controls.Add(Me.btnClear)
        Me.pnlStandard.Size = New System.Drawing.Size(80, 488)
        Me.pnlStandard.Controls.SetChildIndex(Me.swButtonClose, 0)
        Me.pnlStandard.Controls.SetChildIndex(Me.btnClear, 0)
        '
        'AxSigPlus1
        '
        Me.AxSigPlus1.Enabled = True
        Me.AxSigPlus1.Location = New System.Drawing.Point(147, 282)
        Me.AxSigPlus1.Name = "AxSigPlus1"
        Me.AxSigPlus1.OcxState = CType(resources.GetObject("AxSigPlus1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxSigPlus1.Size = New System.Drawing.Size(592, 136)
        Me.AxSigPlus1.TabIndex = 23
        '
        'lblInstructions
        '
        Me.lblInstructions.BackColor = System.Drawing.Color.Transparent
        Me.lblInstructions.Location = New System.Drawing.Point(193, 250)
        Me.lblInstructions.Name = "lblInstructions"
        Me.lblInstructions.Size = New System.Drawing.Size(476, 29)
        Me.lblInstructions.TabIndex = 22
        Me.lblInstructions.Text = "Patient Signature"
        Me.lblInstructions.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblInstructions.ZControlId = 0
        '
        'btnClear
        '
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClear.Location = New System.Drawing.Point(8, 284)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(64, 64)
        Me.btnClear.TabIndex = 3
        Me.btnClear.Text = "Clear"
        Me.btnClear.ZControlId = 0
        '
        'fgProcedures
        '
        Me.fgProcedures.AllowEditing = False
        Me.fgProcedures.ColumnInfo = "3,0,0,0,0,115,Columns:0{Width:92;Caption:""Code"";}	1{Width:92;Caption:""Alt Code"";}" & _
            "	2{Width:413;Caption:""Description"";}	"
        Me.fgProcedures.ExtendLastCol = True
        Me.fgProcedures.Location = New System.Drawing.Point(86, 45)
        Me.fgProcedures.Name = "fgProcedures"
        Me.fgProcedures.Rows.DefaultSize = 23
        Me.fgProcedures.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgProcedures.Size = New System.Drawing.Size(875, 202)
        Me.fgProcedures.StyleInfo = resources.GetString("fgProcedures.StyleInfo")
        Me.fgProcedures.TabIndex = 24
        '
        'SwLabel1
        '
        Me.SwLabel1.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel1.Location = New System.Drawing.Point(132, 8)
        Me.SwLabel1.Name = "SwLabel1"
        Me.SwLabel1.Size = New System.Drawing.Size(60, 29)
        Me.SwLabel1.TabIndex = 25
        Me.SwLabel1.Text = "Patient:"
        Me.SwLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel1.ZControlId = 0
        '
        'txtPatientName
        '
        Me.txtPatientName.BackColor = System.Drawing.Color.White
        Me.txtPatientName.EnableSpellChecking = False
        Me.txtPatientName.Location = New System.Drawing.Point(198, 10)
        Me.txtPatientName.MaxLength = 30
        Me.txtPatientName.Name = "txtPatientName"
        Me.txtPatientName.ReadOnly = True
        Me.txtPatientName.Size = New System.Drawing.Size(471, 24)
        Me.txtPatientName.TabIndex = 26
        Me.txtPatientName.Z_Val_FieldReference = Nothing
        Me.txtPatientName.Z_Val_MaskEdit = ""
        Me.txtPatientName.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtPatientName.Z_Val_Required = False
        Me.txtPatientName.Z_Val_ShowErrorIcon = False
        Me.txtPatientName.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.TextValidation
        Me.txtPatientName.Z_Val_ValidText = Nothing
        Me.txtPatientName.ZColumnName = "first_name"
        Me.txtPatientName.ZControlId = 1
        Me.txtPatientName.ZDataType = Nothing
        Me.txtPatientName.ZIsKey = False
        Me.txtPatientName.ZNotesMiscKey = False
        Me.txtPatientName.ZScreenPartId = 0
        Me.txtPatientName.ZTableName = Nothing
        '
        'ipMisc1
        '
        Me.ipMisc1.BackColor = System.Drawing.Color.White
        Me.ipMisc1.InkEnabled = False
        Me.ipMisc1.Location = New System.Drawing.Point(86, 284)
        Me.ipMisc1.MarginX = -2147483648
        Me.ipMisc1.MarginY = -2147483648
        Me.ipMisc1.Name = "ipMisc1"
        Me.ipMisc1.Size = New System.Drawing.Size(875, 204)
        Me.ipMisc1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.ipMisc1.TabIndex = 27
        Me.ipMisc1.ZColumnName = "misc_picture_1"
        Me.ipMisc1.ZControlId = 0
        Me.ipMisc1.ZTableName = Nothing
        '
        'PatientProcedureSignatures
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(973, 488)
        Me.Controls.Add(Me.ipMisc1)
        Me.Controls.Add(Me.txtPatientName)
        Me.Controls.Add(Me.SwLabel1)
        Me.Controls.Add(Me.fgProcedures)
        Me.Controls.Add(Me.AxSigPlus1)
        Me.Controls.Add(Me.lblInstructions)
        Me.Name = "PatientProcedureSignatures"
        Me.Text = "Procedure Signatures"
        Me.Controls.SetChildIndex(Me.pnlStandard, 0)
        Me.Controls.SetChildIndex(Me.lblInstructions, 0)
        Me.Controls.SetChildIndex(Me.AxSigPlus1, 0)
        Me.Controls.SetChildIndex(Me.fgProcedures, 0)
        Me.Controls.SetChildIndex(Me.SwLabel1, 0)
        Me.Controls.SetChildIndex(Me.txtPatientName, 0)
        Me.Controls.SetChildIndex(Me.ipMisc1, 0)
        Me.pnlStandard.ResumeLayout(False)
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).EndInit()
        If (melralin.solutions.globals.swglobals.gCaptureSignatureOnScreen = False) Then
            CType(Me.AxSigPlus1, System.ComponentModel.ISupportInitialize).EndInit()
        End If
        CType(Me.fgProcedures, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ipMisc1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AxSigPlus1 As AxSIGPLUSLib.AxSigPlus
    Friend WithEvents lblInstructions As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents btnClear As Melralin.Solutions.swWindowControls.swButtonGeneric
    Friend WithEvents fgProcedures As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents SwLabel1 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtPatientName As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents ipMisc1 As melralin.solutions.inkcontrols.swInkPicture

End Class
