<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AdjustPatientBalances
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
        Me.SwLabel1 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtDescription = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.txtPaymentId = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.txtDetailId = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.txtUnusedAmt = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel2 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwLabel3 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtPatBalance = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel4 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtPatPayments = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel5 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtInsBalance = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel6 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtInsPayments = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel7 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtAdjustWriteoff = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel8 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtWriteoff = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel9 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtCalcLevel = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.SwLabel10 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.SwLabel11 = New Melralin.Solutions.swWindowControls.swLabel()
        Me.txtPatDueAmt = New Melralin.Solutions.swWindowControls.swTextBox()
        Me.pnlStandard.SuspendLayout()
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlStandard
        '
        Me.pnlStandard.Size = New System.Drawing.Size(80, 358)
        '
        'SwLabel1
        '
        Me.SwLabel1.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel1.Location = New System.Drawing.Point(88, 24)
        Me.SwLabel1.Name = "SwLabel1"
        Me.SwLabel1.Size = New System.Drawing.Size(100, 23)
        Me.SwLabel1.TabIndex = 1
        Me.SwLabel1.Text = "CPT Code:"
        Me.SwLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel1.ZControlId = 0
        '
        'txtDescription
        '
        Me.txtDescription.BackColor = System.Drawing.Color.White
        Me.txtDescription.EnableSpellChecking = False
        Me.txtDescription.Location = New System.Drawing.Point(222, 24)
        Me.txtDescription.MaxLength = 50
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ReadOnly = True
        Me.txtDescription.Size = New System.Drawing.Size(424, 24)
        Me.txtDescription.TabIndex = 2
        Me.txtDescription.Z_Val_FieldReference = Nothing
        Me.txtDescription.Z_Val_MaskEdit = ""
        Me.txtDescription.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtDescription.Z_Val_Required = False
        Me.txtDescription.Z_Val_ShowErrorIcon = False
        Me.txtDescription.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtDescription.Z_Val_ValidText = Nothing
        Me.txtDescription.ZColumnName = ""
        Me.txtDescription.ZControlId = 0
        Me.txtDescription.ZDataType = Nothing
        Me.txtDescription.ZIsKey = False
        Me.txtDescription.ZNotesMiscKey = False
        Me.txtDescription.ZScreenPartId = 0
        Me.txtDescription.ZTableName = Nothing
        '
        'txtPaymentId
        '
        Me.txtPaymentId.EnableSpellChecking = False
        Me.txtPaymentId.Location = New System.Drawing.Point(480, 136)
        Me.txtPaymentId.MaxLength = 14
        Me.txtPaymentId.Name = "txtPaymentId"
        Me.txtPaymentId.Size = New System.Drawing.Size(59, 24)
        Me.txtPaymentId.TabIndex = 11
        Me.txtPaymentId.Visible = False
        Me.txtPaymentId.Z_Val_FieldReference = Nothing
        Me.txtPaymentId.Z_Val_MaskEdit = ""
        Me.txtPaymentId.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtPaymentId.Z_Val_Required = False
        Me.txtPaymentId.Z_Val_ShowErrorIcon = False
        Me.txtPaymentId.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtPaymentId.Z_Val_ValidText = Nothing
        Me.txtPaymentId.ZColumnName = "payment_id"
        Me.txtPaymentId.ZControlId = 0
        Me.txtPaymentId.ZDataType = "Number"
        Me.txtPaymentId.ZIsKey = True
        Me.txtPaymentId.ZNotesMiscKey = False
        Me.txtPaymentId.ZScreenPartId = 0
        Me.txtPaymentId.ZTableName = Nothing
        '
        'txtDetailId
        '
        Me.txtDetailId.EnableSpellChecking = False
        Me.txtDetailId.Location = New System.Drawing.Point(565, 136)
        Me.txtDetailId.MaxLength = 14
        Me.txtDetailId.Name = "txtDetailId"
        Me.txtDetailId.Size = New System.Drawing.Size(59, 24)
        Me.txtDetailId.TabIndex = 12
        Me.txtDetailId.Visible = False
        Me.txtDetailId.Z_Val_FieldReference = Nothing
        Me.txtDetailId.Z_Val_MaskEdit = ""
        Me.txtDetailId.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtDetailId.Z_Val_Required = False
        Me.txtDetailId.Z_Val_ShowErrorIcon = False
        Me.txtDetailId.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtDetailId.Z_Val_ValidText = Nothing
        Me.txtDetailId.ZColumnName = "detail_id"
        Me.txtDetailId.ZControlId = 0
        Me.txtDetailId.ZDataType = "Number"
        Me.txtDetailId.ZIsKey = True
        Me.txtDetailId.ZNotesMiscKey = False
        Me.txtDetailId.ZScreenPartId = 0
        Me.txtDetailId.ZTableName = Nothing
        '
        'txtUnusedAmt
        '
        Me.txtUnusedAmt.EnableSpellChecking = False
        Me.txtUnusedAmt.Location = New System.Drawing.Point(222, 54)
        Me.txtUnusedAmt.MaxLength = 14
        Me.txtUnusedAmt.Name = "txtUnusedAmt"
        Me.txtUnusedAmt.Size = New System.Drawing.Size(106, 24)
        Me.txtUnusedAmt.TabIndex = 13
        Me.txtUnusedAmt.Z_Val_FieldReference = Nothing
        Me.txtUnusedAmt.Z_Val_MaskEdit = ""
        Me.txtUnusedAmt.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtUnusedAmt.Z_Val_Required = False
        Me.txtUnusedAmt.Z_Val_ShowErrorIcon = False
        Me.txtUnusedAmt.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtUnusedAmt.Z_Val_ValidText = Nothing
        Me.txtUnusedAmt.ZColumnName = "unused_payment_amt"
        Me.txtUnusedAmt.ZControlId = 0
        Me.txtUnusedAmt.ZDataType = "Decimal"
        Me.txtUnusedAmt.ZIsKey = False
        Me.txtUnusedAmt.ZNotesMiscKey = False
        Me.txtUnusedAmt.ZScreenPartId = 0
        Me.txtUnusedAmt.ZTableName = Nothing
        '
        'SwLabel2
        '
        Me.SwLabel2.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel2.Location = New System.Drawing.Point(88, 55)
        Me.SwLabel2.Name = "SwLabel2"
        Me.SwLabel2.Size = New System.Drawing.Size(132, 23)
        Me.SwLabel2.TabIndex = 14
        Me.SwLabel2.Text = "Unused Amount:"
        Me.SwLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel2.ZControlId = 0
        '
        'SwLabel3
        '
        Me.SwLabel3.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel3.Location = New System.Drawing.Point(88, 85)
        Me.SwLabel3.Name = "SwLabel3"
        Me.SwLabel3.Size = New System.Drawing.Size(132, 23)
        Me.SwLabel3.TabIndex = 16
        Me.SwLabel3.Text = "Pat Balance:"
        Me.SwLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel3.ZControlId = 0
        '
        'txtPatBalance
        '
        Me.txtPatBalance.EnableSpellChecking = False
        Me.txtPatBalance.Location = New System.Drawing.Point(222, 84)
        Me.txtPatBalance.MaxLength = 14
        Me.txtPatBalance.Name = "txtPatBalance"
        Me.txtPatBalance.Size = New System.Drawing.Size(106, 24)
        Me.txtPatBalance.TabIndex = 15
        Me.txtPatBalance.Z_Val_FieldReference = Nothing
        Me.txtPatBalance.Z_Val_MaskEdit = ""
        Me.txtPatBalance.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtPatBalance.Z_Val_Required = False
        Me.txtPatBalance.Z_Val_ShowErrorIcon = False
        Me.txtPatBalance.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtPatBalance.Z_Val_ValidText = Nothing
        Me.txtPatBalance.ZColumnName = "unused_payment_amt"
        Me.txtPatBalance.ZControlId = 0
        Me.txtPatBalance.ZDataType = "Decimal"
        Me.txtPatBalance.ZIsKey = False
        Me.txtPatBalance.ZNotesMiscKey = False
        Me.txtPatBalance.ZScreenPartId = 0
        Me.txtPatBalance.ZTableName = Nothing
        '
        'SwLabel4
        '
        Me.SwLabel4.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel4.Location = New System.Drawing.Point(88, 115)
        Me.SwLabel4.Name = "SwLabel4"
        Me.SwLabel4.Size = New System.Drawing.Size(132, 23)
        Me.SwLabel4.TabIndex = 18
        Me.SwLabel4.Text = "Pat Payments:"
        Me.SwLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel4.ZControlId = 0
        '
        'txtPatPayments
        '
        Me.txtPatPayments.EnableSpellChecking = False
        Me.txtPatPayments.Location = New System.Drawing.Point(222, 114)
        Me.txtPatPayments.MaxLength = 14
        Me.txtPatPayments.Name = "txtPatPayments"
        Me.txtPatPayments.Size = New System.Drawing.Size(106, 24)
        Me.txtPatPayments.TabIndex = 17
        Me.txtPatPayments.Z_Val_FieldReference = Nothing
        Me.txtPatPayments.Z_Val_MaskEdit = ""
        Me.txtPatPayments.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtPatPayments.Z_Val_Required = False
        Me.txtPatPayments.Z_Val_ShowErrorIcon = False
        Me.txtPatPayments.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtPatPayments.Z_Val_ValidText = Nothing
        Me.txtPatPayments.ZColumnName = "unused_payment_amt"
        Me.txtPatPayments.ZControlId = 0
        Me.txtPatPayments.ZDataType = "Decimal"
        Me.txtPatPayments.ZIsKey = False
        Me.txtPatPayments.ZNotesMiscKey = False
        Me.txtPatPayments.ZScreenPartId = 0
        Me.txtPatPayments.ZTableName = Nothing
        '
        'SwLabel5
        '
        Me.SwLabel5.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel5.Location = New System.Drawing.Point(88, 175)
        Me.SwLabel5.Name = "SwLabel5"
        Me.SwLabel5.Size = New System.Drawing.Size(132, 23)
        Me.SwLabel5.TabIndex = 20
        Me.SwLabel5.Text = "Ins Balance:"
        Me.SwLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel5.ZControlId = 0
        '
        'txtInsBalance
        '
        Me.txtInsBalance.EnableSpellChecking = False
        Me.txtInsBalance.Location = New System.Drawing.Point(222, 174)
        Me.txtInsBalance.MaxLength = 14
        Me.txtInsBalance.Name = "txtInsBalance"
        Me.txtInsBalance.Size = New System.Drawing.Size(106, 24)
        Me.txtInsBalance.TabIndex = 19
        Me.txtInsBalance.Z_Val_FieldReference = Nothing
        Me.txtInsBalance.Z_Val_MaskEdit = ""
        Me.txtInsBalance.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtInsBalance.Z_Val_Required = False
        Me.txtInsBalance.Z_Val_ShowErrorIcon = False
        Me.txtInsBalance.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtInsBalance.Z_Val_ValidText = Nothing
        Me.txtInsBalance.ZColumnName = "unused_payment_amt"
        Me.txtInsBalance.ZControlId = 0
        Me.txtInsBalance.ZDataType = "Decimal"
        Me.txtInsBalance.ZIsKey = False
        Me.txtInsBalance.ZNotesMiscKey = False
        Me.txtInsBalance.ZScreenPartId = 0
        Me.txtInsBalance.ZTableName = Nothing
        '
        'SwLabel6
        '
        Me.SwLabel6.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel6.Location = New System.Drawing.Point(88, 205)
        Me.SwLabel6.Name = "SwLabel6"
        Me.SwLabel6.Size = New System.Drawing.Size(132, 23)
        Me.SwLabel6.TabIndex = 22
        Me.SwLabel6.Text = "Ins Payments:"
        Me.SwLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel6.ZControlId = 0
        '
        'txtInsPayments
        '
        Me.txtInsPayments.EnableSpellChecking = False
        Me.txtInsPayments.Location = New System.Drawing.Point(222, 204)
        Me.txtInsPayments.MaxLength = 14
        Me.txtInsPayments.Name = "txtInsPayments"
        Me.txtInsPayments.Size = New System.Drawing.Size(106, 24)
        Me.txtInsPayments.TabIndex = 21
        Me.txtInsPayments.Z_Val_FieldReference = Nothing
        Me.txtInsPayments.Z_Val_MaskEdit = ""
        Me.txtInsPayments.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtInsPayments.Z_Val_Required = False
        Me.txtInsPayments.Z_Val_ShowErrorIcon = False
        Me.txtInsPayments.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtInsPayments.Z_Val_ValidText = Nothing
        Me.txtInsPayments.ZColumnName = "unused_payment_amt"
        Me.txtInsPayments.ZControlId = 0
        Me.txtInsPayments.ZDataType = "Decimal"
        Me.txtInsPayments.ZIsKey = False
        Me.txtInsPayments.ZNotesMiscKey = False
        Me.txtInsPayments.ZScreenPartId = 0
        Me.txtInsPayments.ZTableName = Nothing
        '
        'SwLabel7
        '
        Me.SwLabel7.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel7.Location = New System.Drawing.Point(88, 235)
        Me.SwLabel7.Name = "SwLabel7"
        Me.SwLabel7.Size = New System.Drawing.Size(132, 23)
        Me.SwLabel7.TabIndex = 24
        Me.SwLabel7.Text = "Adjust Writeoff:"
        Me.SwLabel7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel7.ZControlId = 0
        '
        'txtAdjustWriteoff
        '
        Me.txtAdjustWriteoff.EnableSpellChecking = False
        Me.txtAdjustWriteoff.Location = New System.Drawing.Point(222, 234)
        Me.txtAdjustWriteoff.MaxLength = 14
        Me.txtAdjustWriteoff.Name = "txtAdjustWriteoff"
        Me.txtAdjustWriteoff.Size = New System.Drawing.Size(106, 24)
        Me.txtAdjustWriteoff.TabIndex = 23
        Me.txtAdjustWriteoff.Z_Val_FieldReference = Nothing
        Me.txtAdjustWriteoff.Z_Val_MaskEdit = ""
        Me.txtAdjustWriteoff.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtAdjustWriteoff.Z_Val_Required = False
        Me.txtAdjustWriteoff.Z_Val_ShowErrorIcon = False
        Me.txtAdjustWriteoff.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtAdjustWriteoff.Z_Val_ValidText = Nothing
        Me.txtAdjustWriteoff.ZColumnName = "unused_payment_amt"
        Me.txtAdjustWriteoff.ZControlId = 0
        Me.txtAdjustWriteoff.ZDataType = "Decimal"
        Me.txtAdjustWriteoff.ZIsKey = False
        Me.txtAdjustWriteoff.ZNotesMiscKey = False
        Me.txtAdjustWriteoff.ZScreenPartId = 0
        Me.txtAdjustWriteoff.ZTableName = Nothing
        '
        'SwLabel8
        '
        Me.SwLabel8.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel8.Location = New System.Drawing.Point(88, 265)
        Me.SwLabel8.Name = "SwLabel8"
        Me.SwLabel8.Size = New System.Drawing.Size(132, 23)
        Me.SwLabel8.TabIndex = 26
        Me.SwLabel8.Text = "Writeoff: "
        Me.SwLabel8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel8.ZControlId = 0
        '
        'txtWriteoff
        '
        Me.txtWriteoff.EnableSpellChecking = False
        Me.txtWriteoff.Location = New System.Drawing.Point(222, 264)
        Me.txtWriteoff.MaxLength = 14
        Me.txtWriteoff.Name = "txtWriteoff"
        Me.txtWriteoff.Size = New System.Drawing.Size(106, 24)
        Me.txtWriteoff.TabIndex = 25
        Me.txtWriteoff.Z_Val_FieldReference = Nothing
        Me.txtWriteoff.Z_Val_MaskEdit = ""
        Me.txtWriteoff.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtWriteoff.Z_Val_Required = False
        Me.txtWriteoff.Z_Val_ShowErrorIcon = False
        Me.txtWriteoff.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtWriteoff.Z_Val_ValidText = Nothing
        Me.txtWriteoff.ZColumnName = "unused_payment_amt"
        Me.txtWriteoff.ZControlId = 0
        Me.txtWriteoff.ZDataType = "Decimal"
        Me.txtWriteoff.ZIsKey = False
        Me.txtWriteoff.ZNotesMiscKey = False
        Me.txtWriteoff.ZScreenPartId = 0
        Me.txtWriteoff.ZTableName = Nothing
        '
        'SwLabel9
        '
        Me.SwLabel9.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel9.Location = New System.Drawing.Point(88, 300)
        Me.SwLabel9.Name = "SwLabel9"
        Me.SwLabel9.Size = New System.Drawing.Size(132, 23)
        Me.SwLabel9.TabIndex = 27
        Me.SwLabel9.Text = "Calc Level:"
        Me.SwLabel9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel9.ZControlId = 0
        '
        'txtCalcLevel
        '
        Me.txtCalcLevel.EnableSpellChecking = False
        Me.txtCalcLevel.Location = New System.Drawing.Point(222, 299)
        Me.txtCalcLevel.MaxLength = 14
        Me.txtCalcLevel.Name = "txtCalcLevel"
        Me.txtCalcLevel.Size = New System.Drawing.Size(106, 24)
        Me.txtCalcLevel.TabIndex = 28
        Me.txtCalcLevel.Z_Val_FieldReference = Nothing
        Me.txtCalcLevel.Z_Val_MaskEdit = ""
        Me.txtCalcLevel.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtCalcLevel.Z_Val_Required = False
        Me.txtCalcLevel.Z_Val_ShowErrorIcon = False
        Me.txtCalcLevel.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtCalcLevel.Z_Val_ValidText = Nothing
        Me.txtCalcLevel.ZColumnName = "unused_payment_amt"
        Me.txtCalcLevel.ZControlId = 0
        Me.txtCalcLevel.ZDataType = "Decimal"
        Me.txtCalcLevel.ZIsKey = False
        Me.txtCalcLevel.ZNotesMiscKey = False
        Me.txtCalcLevel.ZScreenPartId = 0
        Me.txtCalcLevel.ZTableName = Nothing
        '
        'SwLabel10
        '
        Me.SwLabel10.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel10.Location = New System.Drawing.Point(334, 299)
        Me.SwLabel10.Name = "SwLabel10"
        Me.SwLabel10.Size = New System.Drawing.Size(132, 23)
        Me.SwLabel10.TabIndex = 29
        Me.SwLabel10.Text = "(0 or 1)"
        Me.SwLabel10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel10.ZControlId = 0
        '
        'SwLabel11
        '
        Me.SwLabel11.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel11.Location = New System.Drawing.Point(88, 145)
        Me.SwLabel11.Name = "SwLabel11"
        Me.SwLabel11.Size = New System.Drawing.Size(132, 23)
        Me.SwLabel11.TabIndex = 31
        Me.SwLabel11.Text = "Pat Due Amt:"
        Me.SwLabel11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel11.ZControlId = 0
        '
        'txtPatDueAmt
        '
        Me.txtPatDueAmt.EnableSpellChecking = False
        Me.txtPatDueAmt.Location = New System.Drawing.Point(222, 144)
        Me.txtPatDueAmt.MaxLength = 14
        Me.txtPatDueAmt.Name = "txtPatDueAmt"
        Me.txtPatDueAmt.Size = New System.Drawing.Size(106, 24)
        Me.txtPatDueAmt.TabIndex = 30
        Me.txtPatDueAmt.Z_Val_FieldReference = Nothing
        Me.txtPatDueAmt.Z_Val_MaskEdit = ""
        Me.txtPatDueAmt.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtPatDueAmt.Z_Val_Required = False
        Me.txtPatDueAmt.Z_Val_ShowErrorIcon = False
        Me.txtPatDueAmt.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.None
        Me.txtPatDueAmt.Z_Val_ValidText = Nothing
        Me.txtPatDueAmt.ZColumnName = "unused_payment_amt"
        Me.txtPatDueAmt.ZControlId = 0
        Me.txtPatDueAmt.ZDataType = "Decimal"
        Me.txtPatDueAmt.ZIsKey = False
        Me.txtPatDueAmt.ZNotesMiscKey = False
        Me.txtPatDueAmt.ZScreenPartId = 0
        Me.txtPatDueAmt.ZTableName = Nothing
        '
        'AdjustPatientBalances
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(666, 358)
        Me.Controls.Add(Me.SwLabel11)
        Me.Controls.Add(Me.txtPatDueAmt)
        Me.Controls.Add(Me.SwLabel10)
        Me.Controls.Add(Me.txtCalcLevel)
        Me.Controls.Add(Me.SwLabel9)
        Me.Controls.Add(Me.SwLabel8)
        Me.Controls.Add(Me.txtWriteoff)
        Me.Controls.Add(Me.SwLabel7)
        Me.Controls.Add(Me.txtAdjustWriteoff)
        Me.Controls.Add(Me.SwLabel6)
        Me.Controls.Add(Me.txtInsPayments)
        Me.Controls.Add(Me.SwLabel5)
        Me.Controls.Add(Me.txtInsBalance)
        Me.Controls.Add(Me.SwLabel4)
        Me.Controls.Add(Me.txtPatPayments)
        Me.Controls.Add(Me.SwLabel3)
        Me.Controls.Add(Me.txtPatBalance)
        Me.Controls.Add(Me.SwLabel2)
        Me.Controls.Add(Me.txtUnusedAmt)
        Me.Controls.Add(Me.txtDetailId)
        Me.Controls.Add(Me.txtPaymentId)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.SwLabel1)
        Me.Name = "AdjustPatientBalances"
        Me.Text = "Adjust Balances"
        Me.ZScreenId = 507
        Me.ZTableName = ""
        Me.Controls.SetChildIndex(Me.SwLabel1, 0)
        Me.Controls.SetChildIndex(Me.txtDescription, 0)
        Me.Controls.SetChildIndex(Me.pnlStandard, 0)
        Me.Controls.SetChildIndex(Me.txtPaymentId, 0)
        Me.Controls.SetChildIndex(Me.txtDetailId, 0)
        Me.Controls.SetChildIndex(Me.txtUnusedAmt, 0)
        Me.Controls.SetChildIndex(Me.SwLabel2, 0)
        Me.Controls.SetChildIndex(Me.txtPatBalance, 0)
        Me.Controls.SetChildIndex(Me.SwLabel3, 0)
        Me.Controls.SetChildIndex(Me.txtPatPayments, 0)
        Me.Controls.SetChildIndex(Me.SwLabel4, 0)
        Me.Controls.SetChildIndex(Me.txtInsBalance, 0)
        Me.Controls.SetChildIndex(Me.SwLabel5, 0)
        Me.Controls.SetChildIndex(Me.txtInsPayments, 0)
        Me.Controls.SetChildIndex(Me.SwLabel6, 0)
        Me.Controls.SetChildIndex(Me.txtAdjustWriteoff, 0)
        Me.Controls.SetChildIndex(Me.SwLabel7, 0)
        Me.Controls.SetChildIndex(Me.txtWriteoff, 0)
        Me.Controls.SetChildIndex(Me.SwLabel8, 0)
        Me.Controls.SetChildIndex(Me.SwLabel9, 0)
        Me.Controls.SetChildIndex(Me.txtCalcLevel, 0)
        Me.Controls.SetChildIndex(Me.SwLabel10, 0)
        Me.Controls.SetChildIndex(Me.txtPatDueAmt, 0)
        Me.Controls.SetChildIndex(Me.SwLabel11, 0)
        Me.pnlStandard.ResumeLayout(False)
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SwLabel1 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtDescription As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtPaymentId As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtDetailId As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtUnusedAmt As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel2 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel3 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtPatBalance As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel4 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtPatPayments As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel5 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtInsBalance As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel6 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtInsPayments As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel7 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtAdjustWriteoff As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel8 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtWriteoff As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel9 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtCalcLevel As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel10 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel11 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtPatDueAmt As Melralin.Solutions.swWindowControls.swTextBox

End Class
