<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DXPointing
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DXPointing))
        Me.fgSelected = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.btnCopyICD = New Melralin.Solutions.swWindowControls.swButtonGeneric
        Me.SwLabel8 = New Melralin.Solutions.swWindowControls.swLabel
        Me.txtDateOfService = New Melralin.Solutions.swWindowControls.swTextBox
        Me.cbCopyMissingCharges = New Melralin.Solutions.swWindowControls.swCheckBox
        Me.SwLabel1 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel2 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel3 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel4 = New Melralin.Solutions.swWindowControls.swLabel
        Me.pnlStandard.SuspendLayout()
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgSelected, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlStandard
        '
        Me.pnlStandard.Size = New System.Drawing.Size(80, 347)
        '
        'fgSelected
        '
        Me.fgSelected.ColumnInfo = resources.GetString("fgSelected.ColumnInfo")
        Me.fgSelected.ExtendLastCol = True
        Me.fgSelected.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fgSelected.Location = New System.Drawing.Point(89, 38)
        Me.fgSelected.Name = "fgSelected"
        Me.fgSelected.Rows.Count = 1
        Me.fgSelected.Rows.DefaultSize = 25
        Me.fgSelected.Size = New System.Drawing.Size(888, 244)
        Me.fgSelected.StyleInfo = resources.GetString("fgSelected.StyleInfo")
        Me.fgSelected.TabIndex = 19
        '
        'btnCopyICD
        '
        Me.btnCopyICD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCopyICD.Location = New System.Drawing.Point(719, 296)
        Me.btnCopyICD.Name = "btnCopyICD"
        Me.btnCopyICD.Size = New System.Drawing.Size(160, 40)
        Me.btnCopyICD.TabIndex = 21
        Me.btnCopyICD.Text = "Copy Current ICD's"
        Me.btnCopyICD.ZControlId = 0
        '
        'SwLabel8
        '
        Me.SwLabel8.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel8.Location = New System.Drawing.Point(86, 8)
        Me.SwLabel8.Name = "SwLabel8"
        Me.SwLabel8.Size = New System.Drawing.Size(124, 24)
        Me.SwLabel8.TabIndex = 22
        Me.SwLabel8.Text = "Date of Service:"
        Me.SwLabel8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel8.ZControlId = 0
        '
        'txtDateOfService
        '
        Me.txtDateOfService.EnableSpellChecking = False
        Me.txtDateOfService.Location = New System.Drawing.Point(210, 8)
        Me.txtDateOfService.MaxLength = 60
        Me.txtDateOfService.Name = "txtDateOfService"
        Me.txtDateOfService.Size = New System.Drawing.Size(134, 24)
        Me.txtDateOfService.TabIndex = 23
        Me.txtDateOfService.Z_Val_FieldReference = Nothing
        Me.txtDateOfService.Z_Val_MaskEdit = ""
        Me.txtDateOfService.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.Default
        Me.txtDateOfService.Z_Val_Required = False
        Me.txtDateOfService.Z_Val_ShowErrorIcon = False
        Me.txtDateOfService.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.Default
        Me.txtDateOfService.Z_Val_ValidText = Nothing
        Me.txtDateOfService.ZColumnName = "first_name"
        Me.txtDateOfService.ZControlId = 0
        Me.txtDateOfService.ZDataType = Nothing
        Me.txtDateOfService.ZIsKey = False
        Me.txtDateOfService.ZNotesMiscKey = False
        Me.txtDateOfService.ZScreenPartId = 0
        Me.txtDateOfService.ZTableName = Nothing
        '
        'cbCopyMissingCharges
        '
        Me.cbCopyMissingCharges.BackColor = System.Drawing.Color.Transparent
        Me.cbCopyMissingCharges.Location = New System.Drawing.Point(403, 8)
        Me.cbCopyMissingCharges.Name = "cbCopyMissingCharges"
        Me.cbCopyMissingCharges.Size = New System.Drawing.Size(335, 24)
        Me.cbCopyMissingCharges.TabIndex = 24
        Me.cbCopyMissingCharges.Text = "Copy missing charges to payment screen"
        Me.cbCopyMissingCharges.UseVisualStyleBackColor = False
        Me.cbCopyMissingCharges.Visible = False
        Me.cbCopyMissingCharges.ZCheckedColor = 0
        Me.cbCopyMissingCharges.ZColumnName = ""
        Me.cbCopyMissingCharges.ZControlId = 0
        Me.cbCopyMissingCharges.ZDatabaseValue = Nothing
        Me.cbCopyMissingCharges.ZIsKey = False
        Me.cbCopyMissingCharges.ZSaveValue = "Y"
        Me.cbCopyMissingCharges.ZTableName = Nothing
        '
        'SwLabel1
        '
        Me.SwLabel1.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel1.Location = New System.Drawing.Point(136, 288)
        Me.SwLabel1.Name = "SwLabel1"
        Me.SwLabel1.Size = New System.Drawing.Size(398, 24)
        Me.SwLabel1.TabIndex = 25
        Me.SwLabel1.Text = "Charges on Visit but not entered on Payment screen"
        Me.SwLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel1.ZControlId = 0
        '
        'SwLabel2
        '
        Me.SwLabel2.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel2.Location = New System.Drawing.Point(136, 318)
        Me.SwLabel2.Name = "SwLabel2"
        Me.SwLabel2.Size = New System.Drawing.Size(378, 24)
        Me.SwLabel2.TabIndex = 26
        Me.SwLabel2.Text = "Charges not found on Visit"
        Me.SwLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel2.ZControlId = 0
        '
        'SwLabel3
        '
        Me.SwLabel3.BackColor = System.Drawing.Color.LightYellow
        Me.SwLabel3.Location = New System.Drawing.Point(86, 288)
        Me.SwLabel3.Name = "SwLabel3"
        Me.SwLabel3.Size = New System.Drawing.Size(44, 24)
        Me.SwLabel3.TabIndex = 27
        Me.SwLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel3.ZControlId = 0
        '
        'SwLabel4
        '
        Me.SwLabel4.BackColor = System.Drawing.Color.LightGreen
        Me.SwLabel4.Location = New System.Drawing.Point(86, 318)
        Me.SwLabel4.Name = "SwLabel4"
        Me.SwLabel4.Size = New System.Drawing.Size(44, 24)
        Me.SwLabel4.TabIndex = 28
        Me.SwLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel4.ZControlId = 0
        '
        'DXPointing
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(989, 347)
        Me.Controls.Add(Me.SwLabel4)
        Me.Controls.Add(Me.SwLabel3)
        Me.Controls.Add(Me.SwLabel2)
        Me.Controls.Add(Me.SwLabel1)
        Me.Controls.Add(Me.cbCopyMissingCharges)
        Me.Controls.Add(Me.txtDateOfService)
        Me.Controls.Add(Me.SwLabel8)
        Me.Controls.Add(Me.btnCopyICD)
        Me.Controls.Add(Me.fgSelected)
        Me.Name = "DXPointing"
        Me.Text = "DXPointing"
        Me.Controls.SetChildIndex(Me.pnlStandard, 0)
        Me.Controls.SetChildIndex(Me.fgSelected, 0)
        Me.Controls.SetChildIndex(Me.btnCopyICD, 0)
        Me.Controls.SetChildIndex(Me.SwLabel8, 0)
        Me.Controls.SetChildIndex(Me.txtDateOfService, 0)
        Me.Controls.SetChildIndex(Me.cbCopyMissingCharges, 0)
        Me.Controls.SetChildIndex(Me.SwLabel1, 0)
        Me.Controls.SetChildIndex(Me.SwLabel2, 0)
        Me.Controls.SetChildIndex(Me.SwLabel3, 0)
        Me.Controls.SetChildIndex(Me.SwLabel4, 0)
        Me.pnlStandard.ResumeLayout(False)
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgSelected, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents fgSelected As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnCopyICD As Melralin.Solutions.swWindowControls.swButtonGeneric
    Friend WithEvents SwLabel8 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtDateOfService As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents cbCopyMissingCharges As Melralin.Solutions.swWindowControls.swCheckBox
    Friend WithEvents SwLabel1 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel2 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel3 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel4 As Melralin.Solutions.swWindowControls.swLabel
End Class
