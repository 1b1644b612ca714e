<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LinkVisits
    Inherits Melralin.Solutions.swfrmStandard.swfrmStandard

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LinkVisits))
        Me.fgAppointmentList = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pbLinkVisit = New Melralin.Solutions.swWindowControls.swButtonGeneric()
        Me.SwLabel3 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwLabel1 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtAppointmentInfo = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.pnlStandard.SuspendLayout()
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgAppointmentList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlStandard
        '
        Me.pnlStandard.Controls.Add(Me.pbLinkVisit)
        Me.pnlStandard.Size = New System.Drawing.Size(80, 470)
        Me.pnlStandard.Controls.SetChildIndex(Me.swButtonClose, 0)
        Me.pnlStandard.Controls.SetChildIndex(Me.pbLinkVisit, 0)
        '
        'fgAppointmentList
        '
        Me.fgAppointmentList.ColumnInfo = resources.GetString("fgAppointmentList.ColumnInfo")
        Me.fgAppointmentList.ExtendLastCol = True
        Me.fgAppointmentList.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fgAppointmentList.Location = New System.Drawing.Point(86, 111)
        Me.fgAppointmentList.Name = "fgAppointmentList"
        Me.fgAppointmentList.Rows.DefaultSize = 23
        Me.fgAppointmentList.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgAppointmentList.Size = New System.Drawing.Size(570, 359)
        Me.fgAppointmentList.StyleInfo = resources.GetString("fgAppointmentList.StyleInfo")
        Me.fgAppointmentList.TabIndex = 6
        '
        'pbLinkVisit
        '
        Me.pbLinkVisit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.pbLinkVisit.Location = New System.Drawing.Point(8, 111)
        Me.pbLinkVisit.Name = "pbLinkVisit"
        Me.pbLinkVisit.Size = New System.Drawing.Size(66, 64)
        Me.pbLinkVisit.TabIndex = 6
        Me.pbLinkVisit.Text = "Select"
        Me.pbLinkVisit.ZControlId = 0
        '
        'SwLabel3
        '
        Me.SwLabel3.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SwLabel3.ForeColor = System.Drawing.Color.Black
        Me.SwLabel3.Location = New System.Drawing.Point(83, 70)
        Me.SwLabel3.Name = "SwLabel3"
        Me.SwLabel3.Size = New System.Drawing.Size(522, 38)
        Me.SwLabel3.TabIndex = 56
        Me.SwLabel3.Text = "Select the visit that you wish to link with this appointment."
        Me.SwLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel3.ZControlId = 0
        '
        'SwLabel1
        '
        Me.SwLabel1.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SwLabel1.ForeColor = System.Drawing.Color.Black
        Me.SwLabel1.Location = New System.Drawing.Point(83, 2)
        Me.SwLabel1.Name = "SwLabel1"
        Me.SwLabel1.Size = New System.Drawing.Size(126, 38)
        Me.SwLabel1.TabIndex = 57
        Me.SwLabel1.Text = "Appointment Info:"
        Me.SwLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel1.ZControlId = 0
        '
        'txtAppointmentInfo
        '
        Me.txtAppointmentInfo.BackColor = System.Drawing.Color.White
        Me.txtAppointmentInfo.Location = New System.Drawing.Point(86, 43)
        Me.txtAppointmentInfo.MaxLength = 40
        Me.txtAppointmentInfo.Name = "txtAppointmentInfo"
        Me.txtAppointmentInfo.ReadOnly = True
        Me.txtAppointmentInfo.Size = New System.Drawing.Size(570, 24)
        Me.txtAppointmentInfo.TabIndex = 58
        Me.txtAppointmentInfo.Z_Val_FieldReference = Nothing
        Me.txtAppointmentInfo.Z_Val_MaskEdit = ""
        Me.txtAppointmentInfo.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.NONE
        Me.txtAppointmentInfo.Z_Val_Required = False
        Me.txtAppointmentInfo.Z_Val_ShowErrorIcon = False
        Me.txtAppointmentInfo.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.NONE
        Me.txtAppointmentInfo.Z_Val_ValidText = Nothing
        Me.txtAppointmentInfo.ZColumnName = "case_description"
        Me.txtAppointmentInfo.ZControlId = 0
        Me.txtAppointmentInfo.ZDataType = Nothing
        Me.txtAppointmentInfo.ZIsKey = False
        Me.txtAppointmentInfo.ZNotesMiscKey = False
        Me.txtAppointmentInfo.ZScreenPartId = 0
        Me.txtAppointmentInfo.ZTableName = Nothing
        '
        'LinkVisits
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(662, 470)
        Me.Controls.Add(Me.txtAppointmentInfo)
        Me.Controls.Add(Me.SwLabel1)
        Me.Controls.Add(Me.SwLabel3)
        Me.Controls.Add(Me.fgAppointmentList)
        Me.Name = "LinkVisits"
        Me.Text = "Link Visits"
        Me.Controls.SetChildIndex(Me.fgAppointmentList, 0)
        Me.Controls.SetChildIndex(Me.pnlStandard, 0)
        Me.Controls.SetChildIndex(Me.SwLabel3, 0)
        Me.Controls.SetChildIndex(Me.SwLabel1, 0)
        Me.Controls.SetChildIndex(Me.txtAppointmentInfo, 0)
        Me.pnlStandard.ResumeLayout(False)
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgAppointmentList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents fgAppointmentList As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pbLinkVisit As Melralin.Solutions.swWindowControls.swButtonGeneric
    Friend WithEvents SwLabel3 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel1 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtAppointmentInfo As Melralin.Solutions.swWindowControls.swTextBox
End Class
