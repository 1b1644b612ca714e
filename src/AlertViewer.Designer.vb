Partial Class AlertViewer
    Inherits Melralin.Solutions.swfrmStandard.swfrmStandard

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents cmbType As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents SwLabel6 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtMessage As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel8 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents rbOn As Melralin.Solutions.swWindowControls.swRadioButton
    Friend WithEvents rbOff As Melralin.Solutions.swWindowControls.swRadioButton
    Friend WithEvents txtDescription As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents lblDescription As Melralin.Solutions.swWindowControls.swLabel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmbType = New Melralin.Solutions.swWindowControls.swComboBox()
        Me.SwLabel6 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtMessage = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel8 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.rbOn = New Melralin.Solutions.swWindowControls.swRadioButton()
        Me.rbOff = New Melralin.Solutions.swWindowControls.swRadioButton()
        Me.txtDescription = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.lblDescription = New Melralin.Solutions.swWindowControls.swLabel()
        Me.pnlStandard.SuspendLayout()
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'swButtonClose
        '
        Me.swButtonClose.Name = "swButtonClose"
        '
        'pnlStandard
        '
        Me.pnlStandard.Name = "pnlStandard"
        Me.pnlStandard.Size = New System.Drawing.Size(80, 448)
        '
        'cmbType
        '
        Me.cmbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbType.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbType.Location = New System.Drawing.Point(176, 16)
        Me.cmbType.Name = "cmbType"
        Me.cmbType.Size = New System.Drawing.Size(384, 32)
        Me.cmbType.TabIndex = 7
        Me.cmbType.ZColumnName = ""
        Me.cmbType.ZComboBoxId = 23
        Me.cmbType.ZControlId = 0
        Me.cmbType.ZDataType = "Number"
        Me.cmbType.ZIsKey = False
        Me.cmbType.ZTableName = Nothing
        '
        'SwLabel6
        '
        Me.SwLabel6.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel6.Location = New System.Drawing.Point(88, 16)
        Me.SwLabel6.Name = "SwLabel6"
        Me.SwLabel6.Size = New System.Drawing.Size(56, 23)
        Me.SwLabel6.TabIndex = 6
        Me.SwLabel6.Text = "Type:"
        Me.SwLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMessage
        '
        Me.txtMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMessage.Location = New System.Drawing.Point(176, 96)
        Me.txtMessage.MaxLength = 2000
        Me.txtMessage.Multiline = True
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMessage.Size = New System.Drawing.Size(384, 288)
        Me.txtMessage.TabIndex = 22
        Me.txtMessage.Text = ""
        Me.txtMessage.Z_Val_FieldReference = Nothing
        Me.txtMessage.Z_Val_MaskEdit = ""
        Me.txtMessage.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.NONE
        Me.txtMessage.Z_Val_Required = False
        Me.txtMessage.Z_Val_ShowErrorIcon = False
        Me.txtMessage.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.NONE
        Me.txtMessage.Z_Val_ValidText = Nothing
        Me.txtMessage.ZColumnName = ""
        Me.txtMessage.ZControlId = 0
        Me.txtMessage.ZDataType = Nothing
        Me.txtMessage.ZIsKey = False
        Me.txtMessage.ZNotesMiscKey = False
        Me.txtMessage.ZScreenPartId = 0
        Me.txtMessage.ZTableName = Nothing
        '
        'SwLabel8
        '
        Me.SwLabel8.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel8.Location = New System.Drawing.Point(88, 96)
        Me.SwLabel8.Name = "SwLabel8"
        Me.SwLabel8.Size = New System.Drawing.Size(80, 23)
        Me.SwLabel8.TabIndex = 21
        Me.SwLabel8.Text = "Message:"
        Me.SwLabel8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rbOn
        '
        Me.rbOn.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbOn.BackColor = System.Drawing.Color.Transparent
        Me.rbOn.Location = New System.Drawing.Point(176, 400)
        Me.rbOn.Name = "rbOn"
        Me.rbOn.Size = New System.Drawing.Size(152, 40)
        Me.rbOn.TabIndex = 24
        Me.rbOn.Text = "Leave Alert ON"
        Me.rbOn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbOn.ZCheckedColor = 0
        Me.rbOn.ZColumnName = Nothing
        Me.rbOn.ZControlId = 0
        Me.rbOn.ZDatabaseValue = Nothing
        Me.rbOn.ZFamily = 0
        Me.rbOn.ZIsKey = False
        Me.rbOn.ZSaveValue = Nothing
        Me.rbOn.ZTableName = Nothing
        '
        'rbOff
        '
        Me.rbOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbOff.BackColor = System.Drawing.Color.Transparent
        Me.rbOff.Location = New System.Drawing.Point(384, 400)
        Me.rbOff.Name = "rbOff"
        Me.rbOff.Size = New System.Drawing.Size(168, 40)
        Me.rbOff.TabIndex = 25
        Me.rbOff.Text = "Turn Alert OFF"
        Me.rbOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbOff.ZCheckedColor = 0
        Me.rbOff.ZColumnName = Nothing
        Me.rbOff.ZControlId = 0
        Me.rbOff.ZDatabaseValue = Nothing
        Me.rbOff.ZFamily = 0
        Me.rbOff.ZIsKey = False
        Me.rbOff.ZSaveValue = Nothing
        Me.rbOff.ZTableName = Nothing
        '
        'txtDescription
        '
        Me.txtDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescription.Location = New System.Drawing.Point(176, 56)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(384, 29)
        Me.txtDescription.TabIndex = 31
        Me.txtDescription.Text = ""
        Me.txtDescription.Z_Val_FieldReference = Nothing
        Me.txtDescription.Z_Val_MaskEdit = ""
        Me.txtDescription.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.NONE
        Me.txtDescription.Z_Val_Required = False
        Me.txtDescription.Z_Val_ShowErrorIcon = False
        Me.txtDescription.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.NONE
        Me.txtDescription.Z_Val_ValidText = Nothing
        Me.txtDescription.ZColumnName = ""
        Me.txtDescription.ZControlId = 0
        Me.txtDescription.ZDataType = "Number"
        Me.txtDescription.ZIsKey = True
        Me.txtDescription.ZNotesMiscKey = False
        Me.txtDescription.ZScreenPartId = 0
        Me.txtDescription.ZTableName = Nothing
        '
        'lblDescription
        '
        Me.lblDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDescription.Location = New System.Drawing.Point(88, 56)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(88, 23)
        Me.lblDescription.TabIndex = 33
        Me.lblDescription.Text = "Description:"
        Me.lblDescription.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AlertViewer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 17)
        Me.ClientSize = New System.Drawing.Size(570, 448)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.rbOn)
        Me.Controls.Add(Me.rbOff)
        Me.Controls.Add(Me.txtMessage)
        Me.Controls.Add(Me.SwLabel8)
        Me.Controls.Add(Me.cmbType)
        Me.Controls.Add(Me.SwLabel6)
        Me.Name = "AlertViewer"
        Me.Text = "Alert Viewer"
        Me.TopMost = True
        Me.Controls.SetChildIndex(Me.pnlStandard, 0)
        Me.Controls.SetChildIndex(Me.SwLabel6, 0)
        Me.Controls.SetChildIndex(Me.cmbType, 0)
        Me.Controls.SetChildIndex(Me.SwLabel8, 0)
        Me.Controls.SetChildIndex(Me.txtMessage, 0)
        Me.Controls.SetChildIndex(Me.rbOff, 0)
        Me.Controls.SetChildIndex(Me.rbOn, 0)
        Me.Controls.SetChildIndex(Me.txtDescription, 0)
        Me.Controls.SetChildIndex(Me.lblDescription, 0)
        Me.pnlStandard.ResumeLayout(False)
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
