<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReturnWindow
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave
#Region "Window Code"
    Friend WithEvents fgBilledCodes As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pbRemovePayment As Melralin.Solutions.swWindowControls.swButton
    Friend WithEvents lblCurrentBalance As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents fgPayments As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents SwLabel8 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtOutstanding As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents txtPayment1 As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents txtTotalDue As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents txtTaxes As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents txtSubTotal As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents lblOutstanding As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel4 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel3 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel17 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel9 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel1 As Melralin.Solutions.swWindowControls.swLabel

    Private components As System.ComponentModel.IContainer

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

    <System.Diagnostics.DebuggerStepThrough()> _
Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReturnWindow))
    Me.fgBilledCodes = New C1.Win.C1FlexGrid.C1FlexGrid()
    Me.pbRemovePayment = New Melralin.Solutions.swWindowControls.swButton()
    Me.lblCurrentBalance = New Melralin.Solutions.swWindowControls.swLabel()
    Me.fgPayments = New C1.Win.C1FlexGrid.C1FlexGrid()
    Me.SwLabel8 = New Melralin.Solutions.swWindowControls.swLabel()
    Me.txtOutstanding = New C1.Win.C1Input.C1NumericEdit()
    Me.txtPayment1 = New C1.Win.C1Input.C1NumericEdit()
    Me.txtTotalDue = New C1.Win.C1Input.C1NumericEdit()
    Me.txtTaxes = New C1.Win.C1Input.C1NumericEdit()
    Me.txtSubTotal = New C1.Win.C1Input.C1NumericEdit()
    Me.lblOutstanding = New Melralin.Solutions.swWindowControls.swLabel()
    Me.SwLabel4 = New Melralin.Solutions.swWindowControls.swLabel()
    Me.SwLabel3 = New Melralin.Solutions.swWindowControls.swLabel()
    Me.SwLabel17 = New Melralin.Solutions.swWindowControls.swLabel()
    Me.SwLabel9 = New Melralin.Solutions.swWindowControls.swLabel()
    Me.SwLabel1 = New Melralin.Solutions.swWindowControls.swLabel()
    Me.pnlStandard.SuspendLayout()
    CType(Me.myDataset, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.fgBilledCodes, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.fgPayments, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtOutstanding, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtPayment1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtTotalDue, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtTaxes, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtSubTotal, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'pnlStandard
    '
    Me.pnlStandard.Size = New System.Drawing.Size(80, 466)
    '
    'fgBilledCodes
    '
    Me.fgBilledCodes.ColumnInfo = resources.GetString("fgBilledCodes.ColumnInfo")
    Me.fgBilledCodes.ExtendLastCol = True
    Me.fgBilledCodes.Location = New System.Drawing.Point(86, 63)
    Me.fgBilledCodes.Name = "fgBilledCodes"
    Me.fgBilledCodes.Rows.DefaultSize = 23
    Me.fgBilledCodes.Size = New System.Drawing.Size(757, 235)
    Me.fgBilledCodes.StyleInfo = resources.GetString("fgBilledCodes.StyleInfo")
    Me.fgBilledCodes.TabIndex = 17
    '
    'pbRemovePayment
    '
    Me.pbRemovePayment.Location = New System.Drawing.Point(494, 317)
    Me.pbRemovePayment.Name = "pbRemovePayment"
    Me.pbRemovePayment.Size = New System.Drawing.Size(104, 26)
    Me.pbRemovePayment.TabIndex = 236
    Me.pbRemovePayment.Text = "Remove"
    Me.pbRemovePayment.ZControlId = 0
    '
    'lblCurrentBalance
    '
    Me.lblCurrentBalance.BackColor = System.Drawing.Color.Transparent
    Me.lblCurrentBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblCurrentBalance.Location = New System.Drawing.Point(604, 486)
    Me.lblCurrentBalance.Name = "lblCurrentBalance"
    Me.lblCurrentBalance.Size = New System.Drawing.Size(150, 32)
    Me.lblCurrentBalance.TabIndex = 235
    Me.lblCurrentBalance.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.lblCurrentBalance.Visible = False
    Me.lblCurrentBalance.ZControlId = 0
    '
    'fgPayments
    '
    Me.fgPayments.ColumnInfo = resources.GetString("fgPayments.ColumnInfo")
    Me.fgPayments.ExtendLastCol = True
    Me.fgPayments.Location = New System.Drawing.Point(91, 346)
    Me.fgPayments.Name = "fgPayments"
    Me.fgPayments.Rows.DefaultSize = 23
    Me.fgPayments.Size = New System.Drawing.Size(507, 119)
    Me.fgPayments.StyleInfo = resources.GetString("fgPayments.StyleInfo")
    Me.fgPayments.TabIndex = 223
    '
    'SwLabel8
    '
    Me.SwLabel8.BackColor = System.Drawing.Color.Transparent
    Me.SwLabel8.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.SwLabel8.ForeColor = System.Drawing.Color.RoyalBlue
    Me.SwLabel8.Location = New System.Drawing.Point(87, 314)
    Me.SwLabel8.Name = "SwLabel8"
    Me.SwLabel8.Size = New System.Drawing.Size(363, 32)
    Me.SwLabel8.TabIndex = 234
    Me.SwLabel8.Text = "Return Payment Method"
    Me.SwLabel8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.SwLabel8.ZControlId = 0
    '
    'txtOutstanding
    '
    Me.txtOutstanding.BackColor = System.Drawing.Color.White
    Me.txtOutstanding.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtOutstanding.FormatType = C1.Win.C1Input.FormatTypeEnum.Currency
    Me.txtOutstanding.Location = New System.Drawing.Point(720, 436)
    Me.txtOutstanding.Name = "txtOutstanding"
    Me.txtOutstanding.ReadOnly = True
    Me.txtOutstanding.Size = New System.Drawing.Size(123, 29)
    Me.txtOutstanding.TabIndex = 233
    Me.txtOutstanding.Tag = Nothing
    Me.txtOutstanding.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.txtOutstanding.VisibleButtons = CType(0, C1.Win.C1Input.DropDownControlButtonFlags)
    '
    'txtPayment1
    '
    Me.txtPayment1.BackColor = System.Drawing.Color.White
    Me.txtPayment1.FormatType = C1.Win.C1Input.FormatTypeEnum.Currency
    Me.txtPayment1.Location = New System.Drawing.Point(720, 406)
    Me.txtPayment1.Name = "txtPayment1"
    Me.txtPayment1.ReadOnly = True
    Me.txtPayment1.Size = New System.Drawing.Size(123, 24)
    Me.txtPayment1.TabIndex = 231
    Me.txtPayment1.Tag = Nothing
    Me.txtPayment1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.txtPayment1.VisibleButtons = CType(0, C1.Win.C1Input.DropDownControlButtonFlags)
    '
    'txtTotalDue
    '
    Me.txtTotalDue.BackColor = System.Drawing.Color.White
    Me.txtTotalDue.FormatType = C1.Win.C1Input.FormatTypeEnum.Currency
    Me.txtTotalDue.Location = New System.Drawing.Point(720, 376)
    Me.txtTotalDue.Name = "txtTotalDue"
    Me.txtTotalDue.ReadOnly = True
    Me.txtTotalDue.Size = New System.Drawing.Size(123, 24)
    Me.txtTotalDue.TabIndex = 229
    Me.txtTotalDue.Tag = Nothing
    Me.txtTotalDue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.txtTotalDue.VisibleButtons = CType(0, C1.Win.C1Input.DropDownControlButtonFlags)
    '
    'txtTaxes
    '
    Me.txtTaxes.BackColor = System.Drawing.Color.White
    Me.txtTaxes.FormatType = C1.Win.C1Input.FormatTypeEnum.Currency
    Me.txtTaxes.Location = New System.Drawing.Point(720, 346)
    Me.txtTaxes.Name = "txtTaxes"
    Me.txtTaxes.ReadOnly = True
    Me.txtTaxes.Size = New System.Drawing.Size(123, 24)
    Me.txtTaxes.TabIndex = 227
    Me.txtTaxes.Tag = Nothing
    Me.txtTaxes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.txtTaxes.VisibleButtons = CType(0, C1.Win.C1Input.DropDownControlButtonFlags)
    '
    'txtSubTotal
    '
    Me.txtSubTotal.BackColor = System.Drawing.Color.White
    Me.txtSubTotal.FormatType = C1.Win.C1Input.FormatTypeEnum.Currency
    Me.txtSubTotal.Location = New System.Drawing.Point(720, 316)
    Me.txtSubTotal.Name = "txtSubTotal"
    Me.txtSubTotal.ReadOnly = True
    Me.txtSubTotal.Size = New System.Drawing.Size(123, 24)
    Me.txtSubTotal.TabIndex = 225
    Me.txtSubTotal.Tag = Nothing
    Me.txtSubTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.txtSubTotal.VisibleButtons = CType(0, C1.Win.C1Input.DropDownControlButtonFlags)
    '
    'lblOutstanding
    '
    Me.lblOutstanding.BackColor = System.Drawing.Color.Transparent
    Me.lblOutstanding.Location = New System.Drawing.Point(610, 436)
    Me.lblOutstanding.Name = "lblOutstanding"
    Me.lblOutstanding.Size = New System.Drawing.Size(95, 24)
    Me.lblOutstanding.TabIndex = 232
    Me.lblOutstanding.Text = "Outstanding:"
    Me.lblOutstanding.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.lblOutstanding.ZControlId = 0
    '
    'SwLabel4
    '
    Me.SwLabel4.BackColor = System.Drawing.Color.Transparent
    Me.SwLabel4.Location = New System.Drawing.Point(610, 346)
    Me.SwLabel4.Name = "SwLabel4"
    Me.SwLabel4.Size = New System.Drawing.Size(88, 24)
    Me.SwLabel4.TabIndex = 226
    Me.SwLabel4.Text = "Taxes:"
    Me.SwLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.SwLabel4.ZControlId = 0
    '
    'SwLabel3
    '
    Me.SwLabel3.BackColor = System.Drawing.Color.Transparent
    Me.SwLabel3.Location = New System.Drawing.Point(610, 376)
    Me.SwLabel3.Name = "SwLabel3"
    Me.SwLabel3.Size = New System.Drawing.Size(88, 24)
    Me.SwLabel3.TabIndex = 228
    Me.SwLabel3.Text = "Total Due:"
    Me.SwLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.SwLabel3.ZControlId = 0
    '
    'SwLabel17
    '
    Me.SwLabel17.BackColor = System.Drawing.Color.Transparent
    Me.SwLabel17.Location = New System.Drawing.Point(610, 316)
    Me.SwLabel17.Name = "SwLabel17"
    Me.SwLabel17.Size = New System.Drawing.Size(88, 24)
    Me.SwLabel17.TabIndex = 224
    Me.SwLabel17.Text = "Sub Total:"
    Me.SwLabel17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.SwLabel17.ZControlId = 0
    '
    'SwLabel9
    '
    Me.SwLabel9.BackColor = System.Drawing.Color.Transparent
    Me.SwLabel9.Location = New System.Drawing.Point(610, 406)
    Me.SwLabel9.Name = "SwLabel9"
    Me.SwLabel9.Size = New System.Drawing.Size(121, 24)
    Me.SwLabel9.TabIndex = 230
    Me.SwLabel9.Text = "Total Payments:"
    Me.SwLabel9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.SwLabel9.ZControlId = 0
    '
    'SwLabel1
    '
    Me.SwLabel1.BackColor = System.Drawing.Color.Transparent
    Me.SwLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.SwLabel1.ForeColor = System.Drawing.Color.RoyalBlue
    Me.SwLabel1.Location = New System.Drawing.Point(87, 28)
    Me.SwLabel1.Name = "SwLabel1"
    Me.SwLabel1.Size = New System.Drawing.Size(525, 32)
    Me.SwLabel1.TabIndex = 237
    Me.SwLabel1.Text = "Select Items To Return"
    Me.SwLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.SwLabel1.ZControlId = 0
    '
    'ReturnWindow
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(858, 466)
    Me.Controls.Add(Me.SwLabel1)
    Me.Controls.Add(Me.pbRemovePayment)
    Me.Controls.Add(Me.lblCurrentBalance)
    Me.Controls.Add(Me.fgPayments)
    Me.Controls.Add(Me.SwLabel8)
    Me.Controls.Add(Me.txtOutstanding)
    Me.Controls.Add(Me.txtPayment1)
    Me.Controls.Add(Me.txtTotalDue)
    Me.Controls.Add(Me.txtTaxes)
    Me.Controls.Add(Me.txtSubTotal)
    Me.Controls.Add(Me.lblOutstanding)
    Me.Controls.Add(Me.SwLabel4)
    Me.Controls.Add(Me.SwLabel3)
    Me.Controls.Add(Me.SwLabel17)
    Me.Controls.Add(Me.SwLabel9)
    Me.Controls.Add(Me.fgBilledCodes)
    Me.Name = "ReturnWindow"
    Me.Text = "Return Window"
    Me.Controls.SetChildIndex(Me.pnlStandard, 0)
    Me.Controls.SetChildIndex(Me.fgBilledCodes, 0)
    Me.Controls.SetChildIndex(Me.SwLabel9, 0)
    Me.Controls.SetChildIndex(Me.SwLabel17, 0)
    Me.Controls.SetChildIndex(Me.SwLabel3, 0)
    Me.Controls.SetChildIndex(Me.SwLabel4, 0)
    Me.Controls.SetChildIndex(Me.lblOutstanding, 0)
    Me.Controls.SetChildIndex(Me.txtSubTotal, 0)
    Me.Controls.SetChildIndex(Me.txtTaxes, 0)
    Me.Controls.SetChildIndex(Me.txtTotalDue, 0)
    Me.Controls.SetChildIndex(Me.txtPayment1, 0)
    Me.Controls.SetChildIndex(Me.txtOutstanding, 0)
    Me.Controls.SetChildIndex(Me.SwLabel8, 0)
    Me.Controls.SetChildIndex(Me.fgPayments, 0)
    Me.Controls.SetChildIndex(Me.lblCurrentBalance, 0)
    Me.Controls.SetChildIndex(Me.pbRemovePayment, 0)
    Me.Controls.SetChildIndex(Me.SwLabel1, 0)
    Me.pnlStandard.ResumeLayout(False)
    CType(Me.myDataset, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.fgBilledCodes, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.fgPayments, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtOutstanding, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtPayment1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtTotalDue, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtTaxes, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtSubTotal, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

End Sub
#End Region

End Class
