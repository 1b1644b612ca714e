<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ViewAppointments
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ViewAppointments))
        Me.fgAppointmentList = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.cmbView = New Melralin.Solutions.swWindowControls.swComboBox
        Me.SwLabel1 = New Melralin.Solutions.swWindowControls.swLabel
        Me.pbApptDetails = New Melralin.Solutions.swWindowControls.swButtonGeneric
        Me.pbRemove = New Melralin.Solutions.swWindowControls.swButtonGeneric
        Me.pbPrint = New Melralin.Solutions.swWindowControls.swButtonGeneric
        Me.dtpFromDate = New Melralin.Solutions.swWindowControls.swDateTimePicker
        Me.dtpToDate = New Melralin.Solutions.swWindowControls.swDateTimePicker
        Me.lblTo = New Melralin.Solutions.swWindowControls.swLabel
        Me.lblFrom = New Melralin.Solutions.swWindowControls.swLabel
        Me.cbUseDates = New Melralin.Solutions.swWindowControls.swCheckBox
        Me.pbLinkVisit = New Melralin.Solutions.swWindowControls.swButtonGeneric
        Me.cbSelectAll = New Melralin.Solutions.swWindowControls.swCheckBox
        Me.pbSwitchCase = New Melralin.Solutions.swWindowControls.swButtonGeneric
        Me.cmbCase = New Melralin.Solutions.swWindowControls.swComboBox
        Me.SwLabel5 = New Melralin.Solutions.swWindowControls.swLabel
        Me.pnlStandard.SuspendLayout()
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgAppointmentList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlStandard
        '
        Me.pnlStandard.Controls.Add(Me.pbSwitchCase)
        Me.pnlStandard.Controls.Add(Me.pbLinkVisit)
        Me.pnlStandard.Controls.Add(Me.pbPrint)
        Me.pnlStandard.Controls.Add(Me.pbRemove)
        Me.pnlStandard.Controls.Add(Me.pbApptDetails)
        Me.pnlStandard.Size = New System.Drawing.Size(80, 503)
        Me.pnlStandard.Controls.SetChildIndex(Me.swButtonClose, 0)
        Me.pnlStandard.Controls.SetChildIndex(Me.pbApptDetails, 0)
        Me.pnlStandard.Controls.SetChildIndex(Me.pbRemove, 0)
        Me.pnlStandard.Controls.SetChildIndex(Me.pbPrint, 0)
        Me.pnlStandard.Controls.SetChildIndex(Me.pbLinkVisit, 0)
        Me.pnlStandard.Controls.SetChildIndex(Me.pbSwitchCase, 0)
        '
        'fgAppointmentList
        '
        Me.fgAppointmentList.ColumnInfo = resources.GetString("fgAppointmentList.ColumnInfo")
        Me.fgAppointmentList.ExtendLastCol = True
        Me.fgAppointmentList.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fgAppointmentList.Location = New System.Drawing.Point(86, 76)
        Me.fgAppointmentList.Name = "fgAppointmentList"
        Me.fgAppointmentList.Rows.DefaultSize = 23
        Me.fgAppointmentList.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgAppointmentList.Size = New System.Drawing.Size(861, 424)
        Me.fgAppointmentList.StyleInfo = resources.GetString("fgAppointmentList.StyleInfo")
        Me.fgAppointmentList.TabIndex = 6
        '
        'cmbView
        '
        Me.cmbView.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbView.Location = New System.Drawing.Point(141, 14)
        Me.cmbView.Name = "cmbView"
        Me.cmbView.Size = New System.Drawing.Size(322, 26)
        Me.cmbView.TabIndex = 8
        Me.cmbView.ZColumnName = Nothing
        Me.cmbView.ZComboBoxId = -54
        Me.cmbView.ZControlId = 0
        Me.cmbView.ZDataType = ""
        Me.cmbView.ZIsKey = False
        Me.cmbView.ZTableName = Nothing
        '
        'SwLabel1
        '
        Me.SwLabel1.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel1.Location = New System.Drawing.Point(89, 14)
        Me.SwLabel1.Name = "SwLabel1"
        Me.SwLabel1.Size = New System.Drawing.Size(99, 24)
        Me.SwLabel1.TabIndex = 7
        Me.SwLabel1.Text = "View:"
        Me.SwLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel1.ZControlId = 0
        '
        'pbApptDetails
        '
        Me.pbApptDetails.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.pbApptDetails.Location = New System.Drawing.Point(8, 206)
        Me.pbApptDetails.Name = "pbApptDetails"
        Me.pbApptDetails.Size = New System.Drawing.Size(66, 64)
        Me.pbApptDetails.TabIndex = 3
        Me.pbApptDetails.Text = "View / Edit"
        Me.pbApptDetails.ZControlId = 0
        '
        'pbRemove
        '
        Me.pbRemove.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.pbRemove.Location = New System.Drawing.Point(8, 286)
        Me.pbRemove.Name = "pbRemove"
        Me.pbRemove.Size = New System.Drawing.Size(66, 64)
        Me.pbRemove.TabIndex = 4
        Me.pbRemove.Text = "Remove"
        Me.pbRemove.ZControlId = 0
        '
        'pbPrint
        '
        Me.pbPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.pbPrint.Location = New System.Drawing.Point(8, 126)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(66, 64)
        Me.pbPrint.TabIndex = 5
        Me.pbPrint.Text = "Print"
        Me.pbPrint.ZControlId = 0
        '
        'dtpFromDate
        '
        Me.dtpFromDate.Checked = False
        Me.dtpFromDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFromDate.Location = New System.Drawing.Point(638, 14)
        Me.dtpFromDate.MaxDate = New Date(2100, 1, 1, 0, 0, 0, 0)
        Me.dtpFromDate.MinDate = New Date(1975, 1, 1, 0, 0, 0, 0)
        Me.dtpFromDate.Name = "dtpFromDate"
        Me.dtpFromDate.Size = New System.Drawing.Size(135, 24)
        Me.dtpFromDate.TabIndex = 23
        Me.dtpFromDate.ZColumnName = Nothing
        Me.dtpFromDate.ZControlId = 0
        Me.dtpFromDate.ZIsKey = False
        Me.dtpFromDate.ZTableName = Nothing
        '
        'dtpToDate
        '
        Me.dtpToDate.Checked = False
        Me.dtpToDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpToDate.Location = New System.Drawing.Point(811, 14)
        Me.dtpToDate.MaxDate = New Date(2100, 1, 1, 0, 0, 0, 0)
        Me.dtpToDate.MinDate = New Date(1975, 1, 1, 0, 0, 0, 0)
        Me.dtpToDate.Name = "dtpToDate"
        Me.dtpToDate.Size = New System.Drawing.Size(135, 24)
        Me.dtpToDate.TabIndex = 22
        Me.dtpToDate.ZColumnName = Nothing
        Me.dtpToDate.ZControlId = 0
        Me.dtpToDate.ZIsKey = False
        Me.dtpToDate.ZTableName = Nothing
        '
        'lblTo
        '
        Me.lblTo.BackColor = System.Drawing.Color.Transparent
        Me.lblTo.Location = New System.Drawing.Point(781, 14)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(40, 24)
        Me.lblTo.TabIndex = 21
        Me.lblTo.Text = "To:"
        Me.lblTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTo.ZControlId = 0
        '
        'lblFrom
        '
        Me.lblFrom.BackColor = System.Drawing.Color.Transparent
        Me.lblFrom.Location = New System.Drawing.Point(589, 14)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(64, 24)
        Me.lblFrom.TabIndex = 20
        Me.lblFrom.Text = "From:"
        Me.lblFrom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFrom.ZControlId = 0
        '
        'cbUseDates
        '
        Me.cbUseDates.BackColor = System.Drawing.Color.Transparent
        Me.cbUseDates.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbUseDates.Location = New System.Drawing.Point(487, 12)
        Me.cbUseDates.Name = "cbUseDates"
        Me.cbUseDates.Size = New System.Drawing.Size(98, 30)
        Me.cbUseDates.TabIndex = 24
        Me.cbUseDates.Text = "Use Dates"
        Me.cbUseDates.UseVisualStyleBackColor = False
        Me.cbUseDates.ZCheckedColor = 0
        Me.cbUseDates.ZColumnName = ""
        Me.cbUseDates.ZControlId = 0
        Me.cbUseDates.ZDatabaseValue = Nothing
        Me.cbUseDates.ZIsKey = False
        Me.cbUseDates.ZSaveValue = "Y"
        Me.cbUseDates.ZTableName = Nothing
        '
        'pbLinkVisit
        '
        Me.pbLinkVisit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.pbLinkVisit.Location = New System.Drawing.Point(8, 436)
        Me.pbLinkVisit.Name = "pbLinkVisit"
        Me.pbLinkVisit.Size = New System.Drawing.Size(66, 64)
        Me.pbLinkVisit.TabIndex = 6
        Me.pbLinkVisit.Text = "Link Visit"
        Me.pbLinkVisit.ZControlId = 0
        '
        'cbSelectAll
        '
        Me.cbSelectAll.AutoSize = True
        Me.cbSelectAll.BackColor = System.Drawing.Color.Transparent
        Me.cbSelectAll.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbSelectAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSelectAll.Location = New System.Drawing.Point(94, 83)
        Me.cbSelectAll.Name = "cbSelectAll"
        Me.cbSelectAll.Size = New System.Drawing.Size(15, 14)
        Me.cbSelectAll.TabIndex = 25
        Me.cbSelectAll.UseVisualStyleBackColor = False
        Me.cbSelectAll.ZCheckedColor = 0
        Me.cbSelectAll.ZColumnName = ""
        Me.cbSelectAll.ZControlId = 0
        Me.cbSelectAll.ZDatabaseValue = Nothing
        Me.cbSelectAll.ZIsKey = False
        Me.cbSelectAll.ZSaveValue = "Y"
        Me.cbSelectAll.ZTableName = Nothing
        '
        'pbSwitchCase
        '
        Me.pbSwitchCase.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.pbSwitchCase.Location = New System.Drawing.Point(8, 369)
        Me.pbSwitchCase.Name = "pbSwitchCase"
        Me.pbSwitchCase.Size = New System.Drawing.Size(66, 64)
        Me.pbSwitchCase.TabIndex = 7
        Me.pbSwitchCase.Text = "Switch Case"
        Me.pbSwitchCase.ZControlId = 0
        '
        'cmbCase
        '
        Me.cmbCase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCase.Location = New System.Drawing.Point(141, 46)
        Me.cmbCase.Name = "cmbCase"
        Me.cmbCase.Size = New System.Drawing.Size(322, 26)
        Me.cmbCase.TabIndex = 26
        Me.cmbCase.ZColumnName = Nothing
        Me.cmbCase.ZComboBoxId = 0
        Me.cmbCase.ZControlId = 0
        Me.cmbCase.ZDataType = Nothing
        Me.cmbCase.ZIsKey = False
        Me.cmbCase.ZTableName = Nothing
        '
        'SwLabel5
        '
        Me.SwLabel5.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel5.Location = New System.Drawing.Point(89, 46)
        Me.SwLabel5.Name = "SwLabel5"
        Me.SwLabel5.Size = New System.Drawing.Size(48, 24)
        Me.SwLabel5.TabIndex = 27
        Me.SwLabel5.Text = "Case:"
        Me.SwLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel5.ZControlId = 0
        '
        'ViewAppointments
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(951, 503)
        Me.Controls.Add(Me.cmbCase)
        Me.Controls.Add(Me.SwLabel5)
        Me.Controls.Add(Me.cbSelectAll)
        Me.Controls.Add(Me.cbUseDates)
        Me.Controls.Add(Me.dtpFromDate)
        Me.Controls.Add(Me.dtpToDate)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.cmbView)
        Me.Controls.Add(Me.SwLabel1)
        Me.Controls.Add(Me.fgAppointmentList)
        Me.Name = "ViewAppointments"
        Me.Text = "ViewAppointments"
        Me.Controls.SetChildIndex(Me.fgAppointmentList, 0)
        Me.Controls.SetChildIndex(Me.pnlStandard, 0)
        Me.Controls.SetChildIndex(Me.SwLabel1, 0)
        Me.Controls.SetChildIndex(Me.cmbView, 0)
        Me.Controls.SetChildIndex(Me.lblFrom, 0)
        Me.Controls.SetChildIndex(Me.lblTo, 0)
        Me.Controls.SetChildIndex(Me.dtpToDate, 0)
        Me.Controls.SetChildIndex(Me.dtpFromDate, 0)
        Me.Controls.SetChildIndex(Me.cbUseDates, 0)
        Me.Controls.SetChildIndex(Me.cbSelectAll, 0)
        Me.Controls.SetChildIndex(Me.SwLabel5, 0)
        Me.Controls.SetChildIndex(Me.cmbCase, 0)
        Me.pnlStandard.ResumeLayout(False)
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgAppointmentList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents fgAppointmentList As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmbView As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents SwLabel1 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents pbApptDetails As Melralin.Solutions.swWindowControls.swButtonGeneric
    Friend WithEvents pbRemove As Melralin.Solutions.swWindowControls.swButtonGeneric
    Friend WithEvents pbPrint As Melralin.Solutions.swWindowControls.swButtonGeneric
    Friend WithEvents dtpFromDate As Melralin.Solutions.swWindowControls.swDateTimePicker
    Friend WithEvents dtpToDate As Melralin.Solutions.swWindowControls.swDateTimePicker
    Friend WithEvents lblTo As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents lblFrom As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents cbUseDates As Melralin.Solutions.swWindowControls.swCheckBox
    Friend WithEvents pbLinkVisit As Melralin.Solutions.swWindowControls.swButtonGeneric
    Friend WithEvents cbSelectAll As Melralin.Solutions.swWindowControls.swCheckBox
    Friend WithEvents pbSwitchCase As Melralin.Solutions.swWindowControls.swButtonGeneric
    Friend WithEvents cmbCase As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents SwLabel5 As Melralin.Solutions.swWindowControls.swLabel
End Class
