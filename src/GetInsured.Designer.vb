<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GetInsured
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GetInsured))
        Me.lvSearchResults = New System.Windows.Forms.ListView
        Me.PatientId = New System.Windows.Forms.ColumnHeader
        Me.LastName = New System.Windows.Forms.ColumnHeader
        Me.colFirstName = New System.Windows.Forms.ColumnHeader
        Me.colDOB = New System.Windows.Forms.ColumnHeader
        Me.colAddress = New System.Windows.Forms.ColumnHeader
        Me.colPhone = New System.Windows.Forms.ColumnHeader
        Me.colCaseDesc = New System.Windows.Forms.ColumnHeader
        Me.colCaseId = New System.Windows.Forms.ColumnHeader
        Me.SwLabel2 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel1 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel3 = New Melralin.Solutions.swWindowControls.swLabel
        Me.rbNonPatient = New Melralin.Solutions.swWindowControls.swRadioButton
        Me.rbPatient = New Melralin.Solutions.swWindowControls.swRadioButton
        Me.btnNewNonPatient = New Melralin.Solutions.swWindowControls.swButtonGeneric
        Me.btnSelect = New Melralin.Solutions.swWindowControls.swButtonGeneric
        Me.btnSearch = New Melralin.Solutions.swWindowControls.swButtonGeneric
        Me.SwGroupBox2 = New Melralin.Solutions.swWindowControls.swGroupBox
        Me.txtFirstName = New Melralin.Solutions.swWindowControls.swTextBox
        Me.txtLastName = New Melralin.Solutions.swWindowControls.swTextBox
        Me.pnlStandard.SuspendLayout()
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SwGroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlStandard
        '
        Me.pnlStandard.Controls.Add(Me.btnNewNonPatient)
        Me.pnlStandard.Controls.Add(Me.btnSelect)
        Me.pnlStandard.Controls.Add(Me.btnSearch)
        Me.pnlStandard.Size = New System.Drawing.Size(80, 408)
        Me.pnlStandard.Controls.SetChildIndex(Me.swButtonClose, 0)
        Me.pnlStandard.Controls.SetChildIndex(Me.btnSearch, 0)
        Me.pnlStandard.Controls.SetChildIndex(Me.btnSelect, 0)
        Me.pnlStandard.Controls.SetChildIndex(Me.btnNewNonPatient, 0)
        '
        'lvSearchResults
        '
        Me.lvSearchResults.BackColor = System.Drawing.SystemColors.Window
        Me.lvSearchResults.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.PatientId, Me.LastName, Me.colFirstName, Me.colDOB, Me.colAddress, Me.colPhone, Me.colCaseDesc, Me.colCaseId})
        Me.lvSearchResults.FullRowSelect = True
        Me.lvSearchResults.GridLines = True
        Me.lvSearchResults.HideSelection = False
        Me.lvSearchResults.Location = New System.Drawing.Point(86, 106)
        Me.lvSearchResults.MultiSelect = False
        Me.lvSearchResults.Name = "lvSearchResults"
        Me.lvSearchResults.Size = New System.Drawing.Size(857, 288)
        Me.lvSearchResults.TabIndex = 6
        Me.lvSearchResults.UseCompatibleStateImageBehavior = False
        Me.lvSearchResults.View = System.Windows.Forms.View.Details
        '
        'PatientId
        '
        Me.PatientId.Width = 0
        '
        'LastName
        '
        Me.LastName.Text = "Last Name"
        Me.LastName.Width = 142
        '
        'colFirstName
        '
        Me.colFirstName.Text = "First Name"
        Me.colFirstName.Width = 119
        '
        'colDOB
        '
        Me.colDOB.Text = "DOB"
        Me.colDOB.Width = 93
        '
        'colAddress
        '
        Me.colAddress.Text = "Address"
        Me.colAddress.Width = 190
        '
        'colPhone
        '
        Me.colPhone.Text = "Phone"
        Me.colPhone.Width = 111
        '
        'colCaseDesc
        '
        Me.colCaseDesc.Text = "Case Description"
        Me.colCaseDesc.Width = 178
        '
        'colCaseId
        '
        Me.colCaseId.Width = 0
        '
        'SwLabel2
        '
        Me.SwLabel2.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel2.Location = New System.Drawing.Point(310, 52)
        Me.SwLabel2.Name = "SwLabel2"
        Me.SwLabel2.Size = New System.Drawing.Size(100, 23)
        Me.SwLabel2.TabIndex = 9
        Me.SwLabel2.Text = "First Name:"
        Me.SwLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel2.ZControlId = 0
        '
        'SwLabel1
        '
        Me.SwLabel1.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel1.Location = New System.Drawing.Point(8, 52)
        Me.SwLabel1.Name = "SwLabel1"
        Me.SwLabel1.Size = New System.Drawing.Size(100, 23)
        Me.SwLabel1.TabIndex = 7
        Me.SwLabel1.Text = "Last Name:"
        Me.SwLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel1.ZControlId = 0
        '
        'SwLabel3
        '
        Me.SwLabel3.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel3.Location = New System.Drawing.Point(8, 21)
        Me.SwLabel3.Name = "SwLabel3"
        Me.SwLabel3.Size = New System.Drawing.Size(100, 23)
        Me.SwLabel3.TabIndex = 11
        Me.SwLabel3.Text = "Insured is a ?"
        Me.SwLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel3.ZControlId = 0
        '
        'rbNonPatient
        '
        Me.rbNonPatient.BackColor = System.Drawing.Color.Transparent
        Me.rbNonPatient.Location = New System.Drawing.Point(313, 20)
        Me.rbNonPatient.Name = "rbNonPatient"
        Me.rbNonPatient.Size = New System.Drawing.Size(104, 24)
        Me.rbNonPatient.TabIndex = 15
        Me.rbNonPatient.Text = "Non Patient"
        Me.rbNonPatient.UseVisualStyleBackColor = False
        Me.rbNonPatient.ZCheckedColor = CType(0, Long)
        Me.rbNonPatient.ZColumnName = Nothing
        Me.rbNonPatient.ZControlId = 0
        Me.rbNonPatient.ZDatabaseValue = Nothing
        Me.rbNonPatient.ZFamily = 0
        Me.rbNonPatient.ZIsKey = False
        Me.rbNonPatient.ZSaveValue = Nothing
        Me.rbNonPatient.ZTableName = Nothing
        '
        'rbPatient
        '
        Me.rbPatient.BackColor = System.Drawing.Color.Transparent
        Me.rbPatient.Location = New System.Drawing.Point(114, 20)
        Me.rbPatient.Name = "rbPatient"
        Me.rbPatient.Size = New System.Drawing.Size(104, 24)
        Me.rbPatient.TabIndex = 14
        Me.rbPatient.Text = "Patient"
        Me.rbPatient.UseVisualStyleBackColor = False
        Me.rbPatient.ZCheckedColor = CType(0, Long)
        Me.rbPatient.ZColumnName = Nothing
        Me.rbPatient.ZControlId = 0
        Me.rbPatient.ZDatabaseValue = Nothing
        Me.rbPatient.ZFamily = 0
        Me.rbPatient.ZIsKey = False
        Me.rbPatient.ZSaveValue = Nothing
        Me.rbPatient.ZTableName = Nothing
        '
        'btnNewNonPatient
        '
        Me.btnNewNonPatient.Enabled = False
        Me.btnNewNonPatient.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNewNonPatient.Location = New System.Drawing.Point(8, 315)
        Me.btnNewNonPatient.Name = "btnNewNonPatient"
        Me.btnNewNonPatient.Size = New System.Drawing.Size(64, 64)
        Me.btnNewNonPatient.TabIndex = 6
        Me.btnNewNonPatient.Text = "New Non Patient"
        Me.btnNewNonPatient.ZControlId = 0
        '
        'btnSelect
        '
        Me.btnSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSelect.Location = New System.Drawing.Point(8, 215)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(64, 64)
        Me.btnSelect.TabIndex = 5
        Me.btnSelect.Text = "Select"
        Me.btnSelect.ZControlId = 0
        '
        'btnSearch
        '
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearch.Image = CType(resources.GetObject("btnSearch.Image"), System.Drawing.Image)
        Me.btnSearch.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSearch.Location = New System.Drawing.Point(8, 88)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(64, 72)
        Me.btnSearch.TabIndex = 4
        Me.btnSearch.Text = "&Search"
        Me.btnSearch.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSearch.ZControlId = 0
        '
        'SwGroupBox2
        '
        Me.SwGroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.SwGroupBox2.Controls.Add(Me.txtFirstName)
        Me.SwGroupBox2.Controls.Add(Me.txtLastName)
        Me.SwGroupBox2.Controls.Add(Me.rbNonPatient)
        Me.SwGroupBox2.Controls.Add(Me.SwLabel1)
        Me.SwGroupBox2.Controls.Add(Me.rbPatient)
        Me.SwGroupBox2.Controls.Add(Me.SwLabel2)
        Me.SwGroupBox2.Controls.Add(Me.SwLabel3)
        Me.SwGroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SwGroupBox2.Location = New System.Drawing.Point(86, 8)
        Me.SwGroupBox2.Name = "SwGroupBox2"
        Me.SwGroupBox2.Size = New System.Drawing.Size(857, 92)
        Me.SwGroupBox2.TabIndex = 16
        Me.SwGroupBox2.TabStop = False
        Me.SwGroupBox2.Text = "Search Criteria"
        '
        'txtFirstName
        '
        Me.txtFirstName.EnableSpellChecking = False
        Me.txtFirstName.Location = New System.Drawing.Point(416, 51)
        Me.txtFirstName.MaxLength = 40
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(175, 24)
        Me.txtFirstName.TabIndex = 17
        Me.txtFirstName.Z_Val_FieldReference = Nothing
        Me.txtFirstName.Z_Val_MaskEdit = ""
        Me.txtFirstName.Z_Val_RegExPattern = CType(0, Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes)
        Me.txtFirstName.Z_Val_Required = False
        Me.txtFirstName.Z_Val_ShowErrorIcon = False
        Me.txtFirstName.Z_Val_ValidationMode = CType(0, Melralin.Solutions.swWindowControls.swTextBox.ValidationModes)
        Me.txtFirstName.Z_Val_ValidText = Nothing
        Me.txtFirstName.ZColumnName = "case_description"
        Me.txtFirstName.ZControlId = 0
        Me.txtFirstName.ZDataType = Nothing
        Me.txtFirstName.ZIsKey = False
        Me.txtFirstName.ZNotesMiscKey = False
        Me.txtFirstName.ZScreenPartId = 0
        Me.txtFirstName.ZTableName = Nothing
        '
        'txtLastName
        '
        Me.txtLastName.EnableSpellChecking = False
        Me.txtLastName.Location = New System.Drawing.Point(114, 52)
        Me.txtLastName.MaxLength = 40
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(175, 24)
        Me.txtLastName.TabIndex = 16
        Me.txtLastName.Z_Val_FieldReference = Nothing
        Me.txtLastName.Z_Val_MaskEdit = ""
        Me.txtLastName.Z_Val_RegExPattern = CType(0, Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes)
        Me.txtLastName.Z_Val_Required = False
        Me.txtLastName.Z_Val_ShowErrorIcon = False
        Me.txtLastName.Z_Val_ValidationMode = CType(0, Melralin.Solutions.swWindowControls.swTextBox.ValidationModes)
        Me.txtLastName.Z_Val_ValidText = Nothing
        Me.txtLastName.ZColumnName = "case_description"
        Me.txtLastName.ZControlId = 0
        Me.txtLastName.ZDataType = Nothing
        Me.txtLastName.ZIsKey = False
        Me.txtLastName.ZNotesMiscKey = False
        Me.txtLastName.ZScreenPartId = 0
        Me.txtLastName.ZTableName = Nothing
        '
        'GetInsured
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(955, 408)
        Me.Controls.Add(Me.SwGroupBox2)
        Me.Controls.Add(Me.lvSearchResults)
        Me.Name = "GetInsured"
        Me.Text = "GetInsured"
        Me.Controls.SetChildIndex(Me.pnlStandard, 0)
        Me.Controls.SetChildIndex(Me.lvSearchResults, 0)
        Me.Controls.SetChildIndex(Me.SwGroupBox2, 0)
        Me.pnlStandard.ResumeLayout(False)
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SwGroupBox2.ResumeLayout(False)
        Me.SwGroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lvSearchResults As System.Windows.Forms.ListView
    Friend WithEvents PatientId As System.Windows.Forms.ColumnHeader
    Friend WithEvents LastName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colFirstName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAddress As System.Windows.Forms.ColumnHeader
    Friend WithEvents colPhone As System.Windows.Forms.ColumnHeader
    Friend WithEvents SwLabel2 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel1 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel3 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents rbNonPatient As Melralin.Solutions.swWindowControls.swRadioButton
    Friend WithEvents rbPatient As Melralin.Solutions.swWindowControls.swRadioButton
    Friend WithEvents btnNewNonPatient As Melralin.Solutions.swWindowControls.swButtonGeneric
    Friend WithEvents btnSelect As Melralin.Solutions.swWindowControls.swButtonGeneric
    Friend WithEvents btnSearch As Melralin.Solutions.swWindowControls.swButtonGeneric
    Friend WithEvents SwGroupBox2 As Melralin.Solutions.swWindowControls.swGroupBox
    Friend WithEvents txtFirstName As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtLastName As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents colCaseDesc As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCaseId As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDOB As System.Windows.Forms.ColumnHeader
End Class
