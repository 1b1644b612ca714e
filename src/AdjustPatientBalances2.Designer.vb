<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AdjustPatientBalances2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AdjustPatientBalances2))
        Me.cmbOption = New System.Windows.Forms.ComboBox
        Me.SwLabel1 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel2 = New Melralin.Solutions.swWindowControls.swLabel
        Me.cmbCases = New Melralin.Solutions.swWindowControls.swComboBox
        Me.SwLabel5 = New Melralin.Solutions.swWindowControls.swLabel
        Me.cmbIncludeAlsoCase = New Melralin.Solutions.swWindowControls.swComboBox
        Me.SwLabel3 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel4 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel6 = New Melralin.Solutions.swWindowControls.swLabel
        Me.cmbExtraAdjustment = New System.Windows.Forms.ComboBox
        Me.SwLabel7 = New Melralin.Solutions.swWindowControls.swLabel
        Me.lvCases = New Melralin.Solutions.swWindowControls.swListView
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.SwLabel8 = New Melralin.Solutions.swWindowControls.swLabel
        Me.BtnDown = New Melralin.Solutions.swWindowControls.swButtonGeneric
        Me.btnUp = New Melralin.Solutions.swWindowControls.swButtonGeneric
        Me.pnlStandard.SuspendLayout()
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlStandard
        '
        Me.pnlStandard.Size = New System.Drawing.Size(80, 440)
        '
        'cmbOption
        '
        Me.cmbOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOption.FormattingEnabled = True
        Me.cmbOption.Items.AddRange(New Object() {"1. Recalculate Account Balances", "2. Balances belong to Insurance (moves from patient to insurance)", "3. Balances belong to Patient (moves from insurance to patient)", "4. Recalculate Account - ALL CASES"})
        Me.cmbOption.Location = New System.Drawing.Point(224, 73)
        Me.cmbOption.Name = "cmbOption"
        Me.cmbOption.Size = New System.Drawing.Size(544, 26)
        Me.cmbOption.TabIndex = 6
        '
        'SwLabel1
        '
        Me.SwLabel1.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel1.Location = New System.Drawing.Point(86, 76)
        Me.SwLabel1.Name = "SwLabel1"
        Me.SwLabel1.Size = New System.Drawing.Size(120, 23)
        Me.SwLabel1.TabIndex = 7
        Me.SwLabel1.Text = "Update Option:"
        Me.SwLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel1.ZControlId = 0
        '
        'SwLabel2
        '
        Me.SwLabel2.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SwLabel2.ForeColor = System.Drawing.Color.Red
        Me.SwLabel2.Location = New System.Drawing.Point(86, 12)
        Me.SwLabel2.Name = "SwLabel2"
        Me.SwLabel2.Size = New System.Drawing.Size(682, 47)
        Me.SwLabel2.TabIndex = 8
        Me.SwLabel2.Text = "WARNING: Please use these options only AFTER consulting customer support.  These a" & _
            "ctions are NON REVERSABLE."
        Me.SwLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel2.ZControlId = 0
        '
        'cmbCases
        '
        Me.cmbCases.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCases.Location = New System.Drawing.Point(224, 105)
        Me.cmbCases.Name = "cmbCases"
        Me.cmbCases.Size = New System.Drawing.Size(278, 26)
        Me.cmbCases.TabIndex = 224
        Me.cmbCases.ZColumnName = Nothing
        Me.cmbCases.ZComboBoxId = 0
        Me.cmbCases.ZControlId = 0
        Me.cmbCases.ZDataType = Nothing
        Me.cmbCases.ZIsKey = False
        Me.cmbCases.ZTableName = Nothing
        '
        'SwLabel5
        '
        Me.SwLabel5.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel5.Location = New System.Drawing.Point(87, 105)
        Me.SwLabel5.Name = "SwLabel5"
        Me.SwLabel5.Size = New System.Drawing.Size(63, 24)
        Me.SwLabel5.TabIndex = 223
        Me.SwLabel5.Text = "Case:"
        Me.SwLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel5.ZControlId = 0
        '
        'cmbIncludeAlsoCase
        '
        Me.cmbIncludeAlsoCase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIncludeAlsoCase.Location = New System.Drawing.Point(224, 137)
        Me.cmbIncludeAlsoCase.Name = "cmbIncludeAlsoCase"
        Me.cmbIncludeAlsoCase.Size = New System.Drawing.Size(278, 26)
        Me.cmbIncludeAlsoCase.TabIndex = 226
        Me.cmbIncludeAlsoCase.ZColumnName = Nothing
        Me.cmbIncludeAlsoCase.ZComboBoxId = 0
        Me.cmbIncludeAlsoCase.ZControlId = 0
        Me.cmbIncludeAlsoCase.ZDataType = Nothing
        Me.cmbIncludeAlsoCase.ZIsKey = False
        Me.cmbIncludeAlsoCase.ZTableName = Nothing
        '
        'SwLabel3
        '
        Me.SwLabel3.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel3.Location = New System.Drawing.Point(87, 137)
        Me.SwLabel3.Name = "SwLabel3"
        Me.SwLabel3.Size = New System.Drawing.Size(100, 24)
        Me.SwLabel3.TabIndex = 225
        Me.SwLabel3.Text = "Include Also:"
        Me.SwLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel3.ZControlId = 0
        '
        'SwLabel4
        '
        Me.SwLabel4.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel4.Location = New System.Drawing.Point(508, 137)
        Me.SwLabel4.Name = "SwLabel4"
        Me.SwLabel4.Size = New System.Drawing.Size(276, 24)
        Me.SwLabel4.TabIndex = 227
        Me.SwLabel4.Text = "(Used if payments split into 2 cases)"
        Me.SwLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel4.ZControlId = 0
        '
        'SwLabel6
        '
        Me.SwLabel6.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel6.Location = New System.Drawing.Point(86, 208)
        Me.SwLabel6.Name = "SwLabel6"
        Me.SwLabel6.Size = New System.Drawing.Size(144, 23)
        Me.SwLabel6.TabIndex = 229
        Me.SwLabel6.Text = "Negative Insurance:"
        Me.SwLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel6.ZControlId = 0
        '
        'cmbExtraAdjustment
        '
        Me.cmbExtraAdjustment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbExtraAdjustment.FormattingEnabled = True
        Me.cmbExtraAdjustment.Items.AddRange(New Object() {"1. Balances belong to Patient (extra adjustment was accidentally applied)", "2. Adjustments were correct  (patient does not owe)", "3. Balances belong to Patient (no adjustments involved)", "4. Balances belong to Insurance (no adjustments involved)", " "})
        Me.cmbExtraAdjustment.Location = New System.Drawing.Point(224, 205)
        Me.cmbExtraAdjustment.Name = "cmbExtraAdjustment"
        Me.cmbExtraAdjustment.Size = New System.Drawing.Size(544, 26)
        Me.cmbExtraAdjustment.TabIndex = 228
        '
        'SwLabel7
        '
        Me.SwLabel7.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel7.Location = New System.Drawing.Point(221, 179)
        Me.SwLabel7.Name = "SwLabel7"
        Me.SwLabel7.Size = New System.Drawing.Size(547, 23)
        Me.SwLabel7.TabIndex = 230
        Me.SwLabel7.Text = "Extra Adjustment option is to be used if negative insurance balance will occur."
        Me.SwLabel7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel7.ZControlId = 0
        '
        'lvCases
        '
        Me.lvCases.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7, Me.ColumnHeader1, Me.ColumnHeader5, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader6})
        Me.lvCases.FullRowSelect = True
        Me.lvCases.GridLines = True
        Me.lvCases.HideSelection = False
        Me.lvCases.Location = New System.Drawing.Point(141, 296)
        Me.lvCases.MultiSelect = False
        Me.lvCases.Name = "lvCases"
        Me.lvCases.Size = New System.Drawing.Size(648, 132)
        Me.lvCases.TabIndex = 231
        Me.lvCases.UseCompatibleStateImageBehavior = False
        Me.lvCases.View = System.Windows.Forms.View.Details
        Me.lvCases.ZAllowDelete = False
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "CaseId"
        Me.ColumnHeader7.Width = 0
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "No."
        Me.ColumnHeader1.Width = 38
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Description"
        Me.ColumnHeader5.Width = 237
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "First Visit"
        Me.ColumnHeader2.Width = 98
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Last Visit"
        Me.ColumnHeader3.Width = 101
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "No. Visits"
        Me.ColumnHeader4.Width = 78
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Status"
        Me.ColumnHeader6.Width = 84
        '
        'SwLabel8
        '
        Me.SwLabel8.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel8.Location = New System.Drawing.Point(86, 234)
        Me.SwLabel8.Name = "SwLabel8"
        Me.SwLabel8.Size = New System.Drawing.Size(664, 59)
        Me.SwLabel8.TabIndex = 232
        Me.SwLabel8.Text = "Cases - Select the order when using the option ""4. Recalculate Account - ALL CAS" & _
            "ES"".  Cases wil recalculate in this order.  This option is used when payments cr" & _
            "oss cases."
        Me.SwLabel8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel8.ZControlId = 0
        '
        'BtnDown
        '
        Me.BtnDown.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnDown.Image = CType(resources.GetObject("BtnDown.Image"), System.Drawing.Image)
        Me.BtnDown.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnDown.Location = New System.Drawing.Point(90, 367)
        Me.BtnDown.Name = "BtnDown"
        Me.BtnDown.Size = New System.Drawing.Size(44, 32)
        Me.BtnDown.TabIndex = 234
        Me.BtnDown.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnDown.ZControlId = 0
        '
        'btnUp
        '
        Me.btnUp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUp.Image = CType(resources.GetObject("btnUp.Image"), System.Drawing.Image)
        Me.btnUp.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnUp.Location = New System.Drawing.Point(90, 327)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(44, 32)
        Me.btnUp.TabIndex = 233
        Me.btnUp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnUp.ZControlId = 0
        '
        'AdjustPatientBalances2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 440)
        Me.Controls.Add(Me.cmbExtraAdjustment)
        Me.Controls.Add(Me.BtnDown)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.SwLabel8)
        Me.Controls.Add(Me.lvCases)
        Me.Controls.Add(Me.SwLabel7)
        Me.Controls.Add(Me.SwLabel6)
        Me.Controls.Add(Me.SwLabel4)
        Me.Controls.Add(Me.cmbIncludeAlsoCase)
        Me.Controls.Add(Me.SwLabel3)
        Me.Controls.Add(Me.cmbCases)
        Me.Controls.Add(Me.SwLabel5)
        Me.Controls.Add(Me.SwLabel2)
        Me.Controls.Add(Me.SwLabel1)
        Me.Controls.Add(Me.cmbOption)
        Me.Name = "AdjustPatientBalances2"
        Me.Text = "AdjustPatientBalances2"
        Me.Controls.SetChildIndex(Me.pnlStandard, 0)
        Me.Controls.SetChildIndex(Me.cmbOption, 0)
        Me.Controls.SetChildIndex(Me.SwLabel1, 0)
        Me.Controls.SetChildIndex(Me.SwLabel2, 0)
        Me.Controls.SetChildIndex(Me.SwLabel5, 0)
        Me.Controls.SetChildIndex(Me.cmbCases, 0)
        Me.Controls.SetChildIndex(Me.SwLabel3, 0)
        Me.Controls.SetChildIndex(Me.cmbIncludeAlsoCase, 0)
        Me.Controls.SetChildIndex(Me.SwLabel4, 0)
        Me.Controls.SetChildIndex(Me.SwLabel6, 0)
        Me.Controls.SetChildIndex(Me.SwLabel7, 0)
        Me.Controls.SetChildIndex(Me.lvCases, 0)
        Me.Controls.SetChildIndex(Me.SwLabel8, 0)
        Me.Controls.SetChildIndex(Me.btnUp, 0)
        Me.Controls.SetChildIndex(Me.BtnDown, 0)
        Me.Controls.SetChildIndex(Me.cmbExtraAdjustment, 0)
        Me.pnlStandard.ResumeLayout(False)
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmbOption As System.Windows.Forms.ComboBox
    Friend WithEvents SwLabel1 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel2 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents cmbCases As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents SwLabel5 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents cmbIncludeAlsoCase As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents SwLabel3 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel4 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel6 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents cmbExtraAdjustment As System.Windows.Forms.ComboBox
    Friend WithEvents SwLabel7 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents lvCases As Melralin.Solutions.swWindowControls.swListView
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents SwLabel8 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents BtnDown As Melralin.Solutions.swWindowControls.swButtonGeneric
    Friend WithEvents btnUp As Melralin.Solutions.swWindowControls.swButtonGeneric
End Class
