Imports melralin.Solutions.swDBHelper
Imports C1.Win.C1FlexGrid
Imports System.Security.Cryptography
Imports System.Windows.Forms
Partial Public Class PatientCasesEdit
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave

#Region " Windows Form Designer generated code "


    Friend WithEvents tpBilling As System.Windows.Forms.TabPage
    Friend WithEvents pbEditCondition As melralin.Solutions.swWindowControls.swButton
    Friend WithEvents pbNewCondition As melralin.Solutions.swWindowControls.swButton
    Friend WithEvents fgCondition As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ContextMenu2 As System.Windows.Forms.ContextMenu
    Friend WithEvents miDeletePriorAuthItem As System.Windows.Forms.MenuItem
    Friend WithEvents ContextMenu3 As System.Windows.Forms.ContextMenu
    Friend WithEvents miDeleteCondition As System.Windows.Forms.MenuItem
    Friend WithEvents miDeleteItem As System.Windows.Forms.MenuItem
    Friend WithEvents cbSuspendBilling As melralin.Solutions.swWindowControls.swCheckBox
    Friend WithEvents SwLabel112 As melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents cmbVerificationStatus As melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents pbEditPriorAuth As melralin.Solutions.swWindowControls.swButton
    Friend WithEvents pbNewPriorAuth As melralin.Solutions.swWindowControls.swButton
    Friend WithEvents lvPriorAuth As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents SwLabel114 As melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel113 As melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents pbAddOtherDeductible As melralin.Solutions.swWindowControls.swButton
    Friend WithEvents SwLabel115 As melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents dtpDeductibleStartDt As melralin.Solutions.swWindowControls.swDateTimePicker
    Friend WithEvents txtDedMetYtd As melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel71 As melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtGuarantor As melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents pbGetGuarantor As melralin.Solutions.swWindowControls.swButton
    Friend WithEvents SwLabel116 As melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtGuarantorType As melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtGuarantorId As melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents pbRemoveGuarantor As melralin.Solutions.swWindowControls.swButton
    Friend WithEvents pbPrintCase As melralin.Solutions.swWindowControls.swButtonGeneric
    Friend WithEvents SwCheckBox11 As melralin.Solutions.swWindowControls.swCheckBox
    Friend WithEvents SwCheckBox12 As melralin.Solutions.swWindowControls.swCheckBox
    Friend WithEvents cbDefaultCase As melralin.Solutions.swWindowControls.swCheckBox
    Friend WithEvents txtSuspendBillingDt As melralin.Solutions.swWindowControls.swTextBox

#End Region

    Public Sub New(ByVal pnPatientId As Integer, ByVal pnCaseId As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

        ' 4/8/05 pre-fill combo boxes before running PopulateForm
        Me.cmbType.LoadComboBox()
        Me.cmbInsurance.LoadComboBox()
        Me.cmbProvider.LoadComboBox()
        Me.cmbOffice.LoadComboBox()
        Me.cmbReferredBy.LoadComboBox()
        Me.cmbLawyer.LoadComboBox()
        Me.cmbWorkActivity.LoadComboBox()
        Me.cmbAccidentType.LoadComboBox()
        Me.cmbStatus.LoadComboBox()
        Me.cmbExternalExamWorkflow.LoadComboBox()
        Me.cmbExternalSoapWorkflow.LoadComboBox()

        Me.cmbOutcome1.LoadComboBox()
        Me.cmbOutcome2.LoadComboBox()
        Me.cmbOutcome3.LoadComboBox()
        Me.cmbTransitionedIn.LoadComboBox()
        Me.cmbTransitionedOut.LoadComboBox()

        Me.cmbFeeProfiles.LoadComboBox()
        Me.cmbFormGroup.LoadComboBox()

        ' 1/14/08 changed everything over to combo boxes in Balance Vision places 
        Me.cmbRelationToIns.LoadComboBox()
        Me.cmbRelationToIns2.LoadComboBox()
        Me.cmbRelationToIns3.LoadComboBox()
        Me.cmbRelationToIns4.LoadComboBox()
        Me.cmbInsurance2.LoadComboBox()
        Me.cmbInsurance3.LoadComboBox()
        Me.cmbInsurance4.LoadComboBox()
        Me.cmbAutoPlace.LoadComboBox()
        Me.cmbAutoPlace2.LoadComboBox()
        Me.cmbAutoPlace3.LoadComboBox()
        Me.cmbAutoPlace4.LoadComboBox()
        Me.cmbPayType.LoadComboBox()
        Me.cmbPayType2.LoadComboBox()
        Me.cmbPayType3.LoadComboBox()
        Me.cmbPayType4.LoadComboBox()

        Me.cmbMedicareInsTypeCode2.LoadComboBox()
        Me.cmbMedicareInsTypeCode3.LoadComboBox()
        Me.cmbVerificationStatus.LoadComboBox()

        If pnCaseId = 0 Then
            Me.Text = "Add New Case"
            Me.pbAccidentAssist.Enabled = False
            Me.pbHistoryAssist.Enabled = False
        Else
            Me.Text = "Edit Existing Case "
        End If

        '5/15/05 ID fields aren't numeric text boxes, need to use string not integer
        txtPatientId.Text = pnPatientId.ToString
        txtCaseId.Text = pnCaseId.ToString

        _PatientId = pnPatientId
        _caseId = pnCaseId
        melralin.solutions.globals.swglobals.gnCurrentCaseId = _caseId

        If melralin.solutions.globals.swglobals.gRunningQuixote Then
            lblEclipseCaseNo.Visible = False
            txtEclipseCaseNo.Visible = False
        End If
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents SwLabel1 As melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtVisitsAllowed As melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel2 As melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtPatientId As melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtCaseId As melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel5 As melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel6 As melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents cmbType As melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents TabControl1 As melralin.Solutions.swWindowControls.swTabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents txtAccidentDesc As melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel3 As melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel7 As melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel8 As melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel9 As melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents cmbProvider As melralin.Solutions.swWindowControls.swComboBox
End Class
