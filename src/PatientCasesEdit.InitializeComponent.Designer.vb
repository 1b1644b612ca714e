Partial Public Class PatientCasesEdit
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.SwLabel1 = New Melralin.Solutions.swWindowControls.swLabel
        Me.txtVisitsAllowed = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel2 = New Melralin.Solutions.swWindowControls.swLabel
        Me.cmbType = New Melralin.Solutions.swWindowControls.swComboBox
        Me.lblComplaints = New Melralin.Solutions.swWindowControls.swLabel
        Me.txtChiefComplaint = New Melralin.Solutions.swWindowControls.swTextBox
        Me.txtPatientId = New Melralin.Solutions.swWindowControls.swTextBox
        Me.txtCaseId = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel5 = New Melralin.Solutions.swWindowControls.swLabel
        Me.cmbReferredBy = New Melralin.Solutions.swWindowControls.swComboBox
        Me.SwLabel6 = New Melralin.Solutions.swWindowControls.swLabel
        Me.dtpAccidentDt = New Melralin.Solutions.swWindowControls.swDateTimePicker
        Me.TabControl1 = New Melralin.Solutions.swWindowControls.swTabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.cbDefaultCase = New Melralin.Solutions.swWindowControls.swCheckBox
        Me.pbRemoveGuarantor = New Melralin.Solutions.swWindowControls.swButton
        Me.txtGuarantor = New Melralin.Solutions.swWindowControls.swTextBox
        Me.pbGetGuarantor = New Melralin.Solutions.swWindowControls.swButton
        Me.SwLabel116 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwTextBox2 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel82 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel57 = New Melralin.Solutions.swWindowControls.swLabel
        Me.cmbLawyer = New Melralin.Solutions.swWindowControls.swComboBox
        Me.SwLabel44 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwCheckBox8 = New Melralin.Solutions.swWindowControls.swCheckBox
        Me.SwLabel4 = New Melralin.Solutions.swWindowControls.swLabel
        Me.cmbFeeProfiles = New Melralin.Solutions.swWindowControls.swComboBox
        Me.dtpStartVisitCount = New Melralin.Solutions.swWindowControls.swDateTimePicker
        Me.SwLabel46 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwCheckBox7 = New Melralin.Solutions.swWindowControls.swCheckBox
        Me.SwLabel41 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwTextBox15 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.cmbTransitionedOut = New Melralin.Solutions.swWindowControls.swComboBox
        Me.cmbTransitionedIn = New Melralin.Solutions.swWindowControls.swComboBox
        Me.SwLabel39 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel38 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwTextBox1 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel16 = New Melralin.Solutions.swWindowControls.swLabel
        Me.txtStartVisitCountAt = New Melralin.Solutions.swWindowControls.swTextBox
        Me.lblStartVisitCountAt = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwCheckBox9 = New Melralin.Solutions.swWindowControls.swCheckBox
        Me.cmbStatus = New Melralin.Solutions.swWindowControls.swComboBox
        Me.lblStatus = New Melralin.Solutions.swWindowControls.swLabel
        Me.txtCaseDescription = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel26 = New Melralin.Solutions.swWindowControls.swLabel
        Me.cmbAccidentType = New Melralin.Solutions.swWindowControls.swComboBox
        Me.btnReferralSearch = New System.Windows.Forms.Button
        Me.SwCheckBox1 = New Melralin.Solutions.swWindowControls.swCheckBox
        Me.cmbOffice = New Melralin.Solutions.swWindowControls.swComboBox
        Me.cmbProvider = New Melralin.Solutions.swWindowControls.swComboBox
        Me.SwLabel13 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel14 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel40 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwTextBox14 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.txtGuarantorType = New Melralin.Solutions.swWindowControls.swTextBox
        Me.txtGuarantorId = New Melralin.Solutions.swWindowControls.swTextBox
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.SwLabel15 = New Melralin.Solutions.swWindowControls.swLabel
        Me.txtMedicalHistoryClosing = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel12 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwTextBox4 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.pbHistoryAssist = New Melralin.Solutions.swWindowControls.swButtonGeneric
        Me.txtMedicalHistory = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel9 = New Melralin.Solutions.swWindowControls.swLabel
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.SwLabel18 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwTextBox11 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel25 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwTextBox8 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.pbAccidentAssist = New Melralin.Solutions.swWindowControls.swButtonGeneric
        Me.txtAccidentDesc = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel3 = New Melralin.Solutions.swWindowControls.swLabel
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.txtPrognosis = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel8 = New Melralin.Solutions.swWindowControls.swLabel
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.cbPrintEmployer = New Melralin.Solutions.swWindowControls.swCheckBox
        Me.cmbExternalExamWorkflow = New Melralin.Solutions.swWindowControls.swComboBox
        Me.SwLabel36 = New Melralin.Solutions.swWindowControls.swLabel
        Me.cmbExternalSoapWorkflow = New Melralin.Solutions.swWindowControls.swComboBox
        Me.SwLabel37 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwCheckBox3 = New Melralin.Solutions.swWindowControls.swCheckBox
        Me.SwTextBox3 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel11 = New Melralin.Solutions.swWindowControls.swLabel
        Me.cmbWorkActivity = New Melralin.Solutions.swWindowControls.swComboBox
        Me.SwLabel21 = New Melralin.Solutions.swWindowControls.swLabel
        Me.txtJobDuties = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwTextBox9 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwTextBox10 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel22 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel23 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel24 = New Melralin.Solutions.swWindowControls.swLabel
        Me.txtEclipseCaseNo = New Melralin.Solutions.swWindowControls.swTextBox
        Me.lblEclipseCaseNo = New Melralin.Solutions.swWindowControls.swLabel
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.InkToolBar1 = New Leszynski.Ink.InkToolBar
        Me.ipCaseSummary = New melralin.solutions.inkcontrols.swInkPicture
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.SwLabel10 = New Melralin.Solutions.swWindowControls.swLabel
        Me.txtDiagnosis = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel7 = New Melralin.Solutions.swWindowControls.swLabel
        Me.tpKiosk = New System.Windows.Forms.TabPage
        Me.SwCheckBox11 = New Melralin.Solutions.swWindowControls.swCheckBox
        Me.SwLabel110 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel109 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel108 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel107 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel106 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel105 = New Melralin.Solutions.swWindowControls.swLabel
        Me.txtOutcomeDays3 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.txtOutcomeDays2 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.txtOutcomeDays1 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.dtpOutcome3After = New Melralin.Solutions.swWindowControls.swDateTimePicker
        Me.dtpOutcome2After = New Melralin.Solutions.swWindowControls.swDateTimePicker
        Me.dtpOutcome1After = New Melralin.Solutions.swWindowControls.swDateTimePicker
        Me.cmbFormGroup = New Melralin.Solutions.swWindowControls.swComboBox
        Me.SwLabel43 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwCheckBox6 = New Melralin.Solutions.swWindowControls.swCheckBox
        Me.SwCheckBox5 = New Melralin.Solutions.swWindowControls.swCheckBox
        Me.SwCheckBox4 = New Melralin.Solutions.swWindowControls.swCheckBox
        Me.SwCheckBox2 = New Melralin.Solutions.swWindowControls.swCheckBox
        Me.cbKioskCase = New Melralin.Solutions.swWindowControls.swCheckBox
        Me.SwLabel34 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwTextBox13 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel35 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel32 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwTextBox12 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel33 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel30 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwTextBox5 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel31 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel27 = New Melralin.Solutions.swWindowControls.swLabel
        Me.cmbOutcome3 = New Melralin.Solutions.swWindowControls.swComboBox
        Me.SwLabel28 = New Melralin.Solutions.swWindowControls.swLabel
        Me.cmbOutcome2 = New Melralin.Solutions.swWindowControls.swComboBox
        Me.SwLabel29 = New Melralin.Solutions.swWindowControls.swLabel
        Me.cmbOutcome1 = New Melralin.Solutions.swWindowControls.swComboBox
        Me.tpInsurance = New System.Windows.Forms.TabPage
        Me.gbDetails1 = New Melralin.Solutions.swWindowControls.swGroupBox
        Me.SwCheckBox12 = New Melralin.Solutions.swWindowControls.swCheckBox
        Me.pbAddOtherDeductible = New Melralin.Solutions.swWindowControls.swButton
        Me.SwLabel115 = New Melralin.Solutions.swWindowControls.swLabel
        Me.dtpDeductibleStartDt = New Melralin.Solutions.swWindowControls.swDateTimePicker
        Me.txtDedMetYtd = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel71 = New Melralin.Solutions.swWindowControls.swLabel
        Me.cmbVerificationStatus = New Melralin.Solutions.swWindowControls.swComboBox
        Me.SwLabel112 = New Melralin.Solutions.swWindowControls.swLabel
        Me.txtCoverage = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel95 = New Melralin.Solutions.swWindowControls.swLabel
        Me.cmbPayType = New Melralin.Solutions.swWindowControls.swComboBox
        Me.txtDeductible = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel93 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel94 = New Melralin.Solutions.swWindowControls.swLabel
        Me.lblState = New Melralin.Solutions.swWindowControls.swLabel
        Me.cmbAutoPlace = New Melralin.Solutions.swWindowControls.swComboBox
        Me.txtInsured = New Melralin.Solutions.swWindowControls.swTextBox
        Me.txtInsuredType = New Melralin.Solutions.swWindowControls.swTextBox
        Me.txtInsuredId = New Melralin.Solutions.swWindowControls.swTextBox
        Me.pbGetInsured1 = New Melralin.Solutions.swWindowControls.swButton
        Me.txtCopay = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel61 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel60 = New Melralin.Solutions.swWindowControls.swLabel
        Me.dtpInsThruDt = New Melralin.Solutions.swWindowControls.swDateTimePicker
        Me.txtClaimNo = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel59 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel58 = New Melralin.Solutions.swWindowControls.swLabel
        Me.dtpSignatureOnFile = New Melralin.Solutions.swWindowControls.swDateTimePicker
        Me.SwLabel56 = New Melralin.Solutions.swWindowControls.swLabel
        Me.cbReleaseSignature = New Melralin.Solutions.swWindowControls.swCheckBox
        Me.cbAcceptAssignment = New Melralin.Solutions.swWindowControls.swCheckBox
        Me.SwLabel55 = New Melralin.Solutions.swWindowControls.swLabel
        Me.dtpInsEffectiveDt = New Melralin.Solutions.swWindowControls.swDateTimePicker
        Me.txtGroupName = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel54 = New Melralin.Solutions.swWindowControls.swLabel
        Me.txtGroupNo = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel52 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel53 = New Melralin.Solutions.swWindowControls.swLabel
        Me.txtPolicy = New Melralin.Solutions.swWindowControls.swTextBox
        Me.cmbRelationToIns = New Melralin.Solutions.swWindowControls.swComboBox
        Me.SwLabel51 = New Melralin.Solutions.swWindowControls.swLabel
        Me.gbDetails2 = New Melralin.Solutions.swWindowControls.swGroupBox
        Me.cmbMedicareInsTypeCode2 = New Melralin.Solutions.swWindowControls.swComboBox
        Me.lblMedicareType2 = New Melralin.Solutions.swWindowControls.swLabel
        Me.txtCoverage2 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel96 = New Melralin.Solutions.swWindowControls.swLabel
        Me.cmbPayType2 = New Melralin.Solutions.swWindowControls.swComboBox
        Me.txtDeductible2 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel97 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel98 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel89 = New Melralin.Solutions.swWindowControls.swLabel
        Me.cmbAutoPlace2 = New Melralin.Solutions.swWindowControls.swComboBox
        Me.txtInsured2 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.txtInsuredType2 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.txtInsuredId2 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.pbGetInsured2 = New Melralin.Solutions.swWindowControls.swButton
        Me.txtCopay2 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel17 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel19 = New Melralin.Solutions.swWindowControls.swLabel
        Me.dtpInsThruDt2 = New Melralin.Solutions.swWindowControls.swDateTimePicker
        Me.txtClaimNo2 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel20 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel42 = New Melralin.Solutions.swWindowControls.swLabel
        Me.dtpSignatureOnFile2 = New Melralin.Solutions.swWindowControls.swDateTimePicker
        Me.SwLabel45 = New Melralin.Solutions.swWindowControls.swLabel
        Me.cbReleaseSignature2 = New Melralin.Solutions.swWindowControls.swCheckBox
        Me.cbAcceptAssignment2 = New Melralin.Solutions.swWindowControls.swCheckBox
        Me.SwLabel62 = New Melralin.Solutions.swWindowControls.swLabel
        Me.dtpInsEffectiveDt2 = New Melralin.Solutions.swWindowControls.swDateTimePicker
        Me.txtGroupName2 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel63 = New Melralin.Solutions.swWindowControls.swLabel
        Me.txtGroupNo2 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel64 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel65 = New Melralin.Solutions.swWindowControls.swLabel
        Me.txtPolicy2 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.cmbRelationToIns2 = New Melralin.Solutions.swWindowControls.swComboBox
        Me.SwLabel66 = New Melralin.Solutions.swWindowControls.swLabel
        Me.gbDetails3 = New Melralin.Solutions.swWindowControls.swGroupBox
        Me.cmbMedicareInsTypeCode3 = New Melralin.Solutions.swWindowControls.swComboBox
        Me.SwLabel111 = New Melralin.Solutions.swWindowControls.swLabel
        Me.txtCoverage3 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel99 = New Melralin.Solutions.swWindowControls.swLabel
        Me.cmbPayType3 = New Melralin.Solutions.swWindowControls.swComboBox
        Me.txtDeductible3 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel100 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel101 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel90 = New Melralin.Solutions.swWindowControls.swLabel
        Me.cmbAutoPlace3 = New Melralin.Solutions.swWindowControls.swComboBox
        Me.txtInsured3 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.txtInsuredType3 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.txtInsuredId3 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.pbGetInsured3 = New Melralin.Solutions.swWindowControls.swButton
        Me.txtCopay3 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel78 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel79 = New Melralin.Solutions.swWindowControls.swLabel
        Me.dtpInsThruDt3 = New Melralin.Solutions.swWindowControls.swDateTimePicker
        Me.txtClaimNo3 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel80 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel81 = New Melralin.Solutions.swWindowControls.swLabel
        Me.dtpSignatureOnFile3 = New Melralin.Solutions.swWindowControls.swDateTimePicker
        Me.SwLabel83 = New Melralin.Solutions.swWindowControls.swLabel
        Me.cbReleaseSignature3 = New Melralin.Solutions.swWindowControls.swCheckBox
        Me.cbAcceptAssignment3 = New Melralin.Solutions.swWindowControls.swCheckBox
        Me.SwLabel84 = New Melralin.Solutions.swWindowControls.swLabel
        Me.dtpInsEffectiveDt3 = New Melralin.Solutions.swWindowControls.swDateTimePicker
        Me.txtGroupName3 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel85 = New Melralin.Solutions.swWindowControls.swLabel
        Me.txtGroupNo3 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel86 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel87 = New Melralin.Solutions.swWindowControls.swLabel
        Me.txtPolicy3 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.cmbRelationToIns3 = New Melralin.Solutions.swWindowControls.swComboBox
        Me.SwLabel88 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel92 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwGroupBox2 = New Melralin.Solutions.swWindowControls.swGroupBox
        Me.pbSwitch4 = New Melralin.Solutions.swWindowControls.swButton
        Me.pbSwitch3 = New Melralin.Solutions.swWindowControls.swButton
        Me.pbSwitch2 = New Melralin.Solutions.swWindowControls.swButton
        Me.pbSwitch = New Melralin.Solutions.swWindowControls.swButton
        Me.pbDeleteIns4 = New Melralin.Solutions.swWindowControls.swButton
        Me.pbDeleteIns3 = New Melralin.Solutions.swWindowControls.swButton
        Me.pbDeleteIns2 = New Melralin.Solutions.swWindowControls.swButton
        Me.pbDeleteIns = New Melralin.Solutions.swWindowControls.swButton
        Me.pbDetails4 = New Melralin.Solutions.swWindowControls.swButton
        Me.pbDetails3 = New Melralin.Solutions.swWindowControls.swButton
        Me.pbDetails2 = New Melralin.Solutions.swWindowControls.swButton
        Me.pbDetails1 = New Melralin.Solutions.swWindowControls.swButton
        Me.SwLabel50 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel49 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel48 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel47 = New Melralin.Solutions.swWindowControls.swLabel
        Me.cmbInsurance4 = New Melralin.Solutions.swWindowControls.swComboBox
        Me.cmbInsurance3 = New Melralin.Solutions.swWindowControls.swComboBox
        Me.cmbInsurance2 = New Melralin.Solutions.swWindowControls.swComboBox
        Me.cmbInsurance = New Melralin.Solutions.swWindowControls.swComboBox
        Me.gbDetails4 = New Melralin.Solutions.swWindowControls.swGroupBox
        Me.txtCoverage4 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel102 = New Melralin.Solutions.swWindowControls.swLabel
        Me.cmbPayType4 = New Melralin.Solutions.swWindowControls.swComboBox
        Me.txtDeductible4 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel103 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel104 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel91 = New Melralin.Solutions.swWindowControls.swLabel
        Me.cmbAutoPlace4 = New Melralin.Solutions.swWindowControls.swComboBox
        Me.txtInsured4 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.txtInsuredType4 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.txtInsuredId4 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.pbGetInsured4 = New Melralin.Solutions.swWindowControls.swButton
        Me.txtCopay4 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel67 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel68 = New Melralin.Solutions.swWindowControls.swLabel
        Me.dtpInsThruDt4 = New Melralin.Solutions.swWindowControls.swDateTimePicker
        Me.txtClaimNo4 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel69 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel70 = New Melralin.Solutions.swWindowControls.swLabel
        Me.dtpSignatureOnFile4 = New Melralin.Solutions.swWindowControls.swDateTimePicker
        Me.SwLabel72 = New Melralin.Solutions.swWindowControls.swLabel
        Me.cbReleaseSignature4 = New Melralin.Solutions.swWindowControls.swCheckBox
        Me.cbAcceptAssignment4 = New Melralin.Solutions.swWindowControls.swCheckBox
        Me.SwLabel73 = New Melralin.Solutions.swWindowControls.swLabel
        Me.dtpInsEffectiveDt4 = New Melralin.Solutions.swWindowControls.swDateTimePicker
        Me.txtGroupName4 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel74 = New Melralin.Solutions.swWindowControls.swLabel
        Me.txtGroupNo4 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.SwLabel75 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel76 = New Melralin.Solutions.swWindowControls.swLabel
        Me.txtPolicy4 = New Melralin.Solutions.swWindowControls.swTextBox
        Me.cmbRelationToIns4 = New Melralin.Solutions.swWindowControls.swComboBox
        Me.SwLabel77 = New Melralin.Solutions.swWindowControls.swLabel
        Me.tpBilling = New System.Windows.Forms.TabPage
        Me.SwLabel114 = New Melralin.Solutions.swWindowControls.swLabel
        Me.SwLabel113 = New Melralin.Solutions.swWindowControls.swLabel
        Me.pbEditPriorAuth = New Melralin.Solutions.swWindowControls.swButton
        Me.pbNewPriorAuth = New Melralin.Solutions.swWindowControls.swButton
        Me.lvPriorAuth = New System.Windows.Forms.ListView
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.cbSuspendBilling = New Melralin.Solutions.swWindowControls.swCheckBox
        Me.pbEditCondition = New Melralin.Solutions.swWindowControls.swButton
        Me.pbNewCondition = New Melralin.Solutions.swWindowControls.swButton
        Me.fgCondition = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.pbCopy = New Melralin.Solutions.swWindowControls.swButtonGeneric
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.miDeleteVisit = New System.Windows.Forms.MenuItem
        Me.ContextMenu2 = New System.Windows.Forms.ContextMenu
        Me.miDeletePriorAuthItem = New System.Windows.Forms.MenuItem
        Me.ContextMenu3 = New System.Windows.Forms.ContextMenu
        Me.miDeleteCondition = New System.Windows.Forms.MenuItem
        Me.miDeleteItem = New System.Windows.Forms.MenuItem
        Me.pbPrintCase = New Melralin.Solutions.swWindowControls.swButtonGeneric
        Me.txtSuspendBillingDt = New Melralin.Solutions.swWindowControls.swTextBox
        Me.pnlStandard.SuspendLayout()
        CType(Me.myDataset, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        CType(Me.ipCaseSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.tpKiosk.SuspendLayout()
        Me.tpInsurance.SuspendLayout()
        Me.gbDetails1.SuspendLayout()
        Me.gbDetails2.SuspendLayout()
        Me.gbDetails3.SuspendLayout()
        Me.SwGroupBox2.SuspendLayout()
        Me.gbDetails4.SuspendLayout()
        Me.tpBilling.SuspendLayout()
        CType(Me.fgCondition, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlStandard
        '
        Me.pnlStandard.Controls.Add(Me.pbPrintCase)
        Me.pnlStandard.Controls.Add(Me.pbCopy)
        Me.pnlStandard.Size = New System.Drawing.Size(80, 583)
        Me.pnlStandard.Controls.SetChildIndex(Me.swButtonClose, 0)
        Me.pnlStandard.Controls.SetChildIndex(Me.pbCopy, 0)
        Me.pnlStandard.Controls.SetChildIndex(Me.pbPrintCase, 0)
        '
        'swButtonClose
        '
        Me.swButtonClose.TabIndex = 2
        '
        'SwLabel1
        '
        Me.SwLabel1.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel1.Location = New System.Drawing.Point(0, 37)
        Me.SwLabel1.Name = "SwLabel1"
        Me.SwLabel1.Size = New System.Drawing.Size(112, 23)
        Me.SwLabel1.TabIndex = 2
        Me.SwLabel1.Text = "Visits Allowed:"
        Me.SwLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel1.ZControlId = 0
        '
        'txtVisitsAllowed
        '
        Me.txtVisitsAllowed.EnableSpellChecking = False
        Me.txtVisitsAllowed.Location = New System.Drawing.Point(120, 37)
        Me.txtVisitsAllowed.MaxLength = 3
        Me.txtVisitsAllowed.Name = "txtVisitsAllowed"
        Me.txtVisitsAllowed.Size = New System.Drawing.Size(64, 24)
        Me.txtVisitsAllowed.TabIndex = 1
        Me.txtVisitsAllowed.Z_Val_FieldReference = Nothing
        Me.txtVisitsAllowed.Z_Val_MaskEdit = ""
        Me.txtVisitsAllowed.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtVisitsAllowed.Z_Val_Required = False
        Me.txtVisitsAllowed.Z_Val_ShowErrorIcon = False
        Me.txtVisitsAllowed.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.NumericOnly
        Me.txtVisitsAllowed.Z_Val_ValidText = "12345678980"
        Me.txtVisitsAllowed.ZColumnName = "visits_allowed"
        Me.txtVisitsAllowed.ZControlId = 0
        Me.txtVisitsAllowed.ZDataType = "Smallint"
        Me.txtVisitsAllowed.ZIsKey = False
        Me.txtVisitsAllowed.ZNotesMiscKey = False
        Me.txtVisitsAllowed.ZScreenPartId = 0
        Me.txtVisitsAllowed.ZTableName = Nothing
        '
        'SwLabel2
        '
        Me.SwLabel2.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel2.Location = New System.Drawing.Point(0, 66)
        Me.SwLabel2.Name = "SwLabel2"
        Me.SwLabel2.Size = New System.Drawing.Size(64, 23)
        Me.SwLabel2.TabIndex = 4
        Me.SwLabel2.Text = "Type:"
        Me.SwLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel2.ZControlId = 0
        '
        'cmbType
        '
        Me.cmbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbType.Location = New System.Drawing.Point(120, 65)
        Me.cmbType.Name = "cmbType"
        Me.cmbType.Size = New System.Drawing.Size(352, 26)
        Me.cmbType.TabIndex = 3
        Me.cmbType.ZColumnName = "case_type_id"
        Me.cmbType.ZComboBoxId = 4
        Me.cmbType.ZControlId = 0
        Me.cmbType.ZDataType = "Number"
        Me.cmbType.ZIsKey = False
        Me.cmbType.ZTableName = Nothing
        '
        'lblComplaints
        '
        Me.lblComplaints.BackColor = System.Drawing.Color.Transparent
        Me.lblComplaints.Location = New System.Drawing.Point(8, 506)
        Me.lblComplaints.Name = "lblComplaints"
        Me.lblComplaints.Size = New System.Drawing.Size(100, 40)
        Me.lblComplaints.TabIndex = 35
        Me.lblComplaints.Text = "Chief Complaint(s):"
        Me.lblComplaints.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblComplaints.ZControlId = 0
        '
        'txtChiefComplaint
        '
        Me.txtChiefComplaint.BackColor = System.Drawing.Color.PapayaWhip
        Me.txtChiefComplaint.EnableSpellChecking = False
        Me.txtChiefComplaint.Location = New System.Drawing.Point(120, 506)
        Me.txtChiefComplaint.Multiline = True
        Me.txtChiefComplaint.Name = "txtChiefComplaint"
        Me.txtChiefComplaint.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtChiefComplaint.Size = New System.Drawing.Size(496, 40)
        Me.txtChiefComplaint.TabIndex = 21
        Me.txtChiefComplaint.Z_Val_FieldReference = Nothing
        Me.txtChiefComplaint.Z_Val_MaskEdit = ""
        Me.txtChiefComplaint.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtChiefComplaint.Z_Val_Required = False
        Me.txtChiefComplaint.Z_Val_ShowErrorIcon = False
        Me.txtChiefComplaint.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.TextOnly
        Me.txtChiefComplaint.Z_Val_ValidText = Nothing
        Me.txtChiefComplaint.ZColumnName = "chief_complaint"
        Me.txtChiefComplaint.ZControlId = 0
        Me.txtChiefComplaint.ZDataType = ""
        Me.txtChiefComplaint.ZIsKey = False
        Me.txtChiefComplaint.ZNotesMiscKey = False
        Me.txtChiefComplaint.ZScreenPartId = 1
        Me.txtChiefComplaint.ZTableName = Nothing
        '
        'txtPatientId
        '
        Me.txtPatientId.EnableSpellChecking = False
        Me.txtPatientId.Location = New System.Drawing.Point(192, 65)
        Me.txtPatientId.Name = "txtPatientId"
        Me.txtPatientId.Size = New System.Drawing.Size(100, 24)
        Me.txtPatientId.TabIndex = 5
        Me.txtPatientId.Visible = False
        Me.txtPatientId.Z_Val_FieldReference = Nothing
        Me.txtPatientId.Z_Val_MaskEdit = ""
        Me.txtPatientId.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtPatientId.Z_Val_Required = False
        Me.txtPatientId.Z_Val_ShowErrorIcon = False
        Me.txtPatientId.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.TextOnly
        Me.txtPatientId.Z_Val_ValidText = Nothing
        Me.txtPatientId.ZColumnName = "patient_id"
        Me.txtPatientId.ZControlId = 0
        Me.txtPatientId.ZDataType = "Number"
        Me.txtPatientId.ZIsKey = True
        Me.txtPatientId.ZNotesMiscKey = False
        Me.txtPatientId.ZScreenPartId = 0
        Me.txtPatientId.ZTableName = Nothing
        '
        'txtCaseId
        '
        Me.txtCaseId.EnableSpellChecking = False
        Me.txtCaseId.Location = New System.Drawing.Point(296, 65)
        Me.txtCaseId.Name = "txtCaseId"
        Me.txtCaseId.Size = New System.Drawing.Size(100, 24)
        Me.txtCaseId.TabIndex = 6
        Me.txtCaseId.Visible = False
        Me.txtCaseId.Z_Val_FieldReference = Nothing
        Me.txtCaseId.Z_Val_MaskEdit = ""
        Me.txtCaseId.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtCaseId.Z_Val_Required = False
        Me.txtCaseId.Z_Val_ShowErrorIcon = False
        Me.txtCaseId.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.TextOnly
        Me.txtCaseId.Z_Val_ValidText = Nothing
        Me.txtCaseId.ZColumnName = "case_id"
        Me.txtCaseId.ZControlId = 0
        Me.txtCaseId.ZDataType = "Number"
        Me.txtCaseId.ZIsKey = True
        Me.txtCaseId.ZNotesMiscKey = True
        Me.txtCaseId.ZScreenPartId = 0
        Me.txtCaseId.ZTableName = Nothing
        '
        'SwLabel5
        '
        Me.SwLabel5.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel5.Location = New System.Drawing.Point(310, 161)
        Me.SwLabel5.Name = "SwLabel5"
        Me.SwLabel5.Size = New System.Drawing.Size(96, 23)
        Me.SwLabel5.TabIndex = 13
        Me.SwLabel5.Text = "Referred By:"
        Me.SwLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel5.ZControlId = 0
        '
        'cmbReferredBy
        '
        Me.cmbReferredBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReferredBy.Location = New System.Drawing.Point(408, 161)
        Me.cmbReferredBy.Name = "cmbReferredBy"
        Me.cmbReferredBy.Size = New System.Drawing.Size(184, 26)
        Me.cmbReferredBy.TabIndex = 8
        Me.cmbReferredBy.ZColumnName = "referral_id"
        Me.cmbReferredBy.ZComboBoxId = 8
        Me.cmbReferredBy.ZControlId = 0
        Me.cmbReferredBy.ZDataType = "Number"
        Me.cmbReferredBy.ZIsKey = False
        Me.cmbReferredBy.ZTableName = Nothing
        '
        'SwLabel6
        '
        Me.SwLabel6.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel6.Location = New System.Drawing.Point(0, 90)
        Me.SwLabel6.Name = "SwLabel6"
        Me.SwLabel6.Size = New System.Drawing.Size(104, 40)
        Me.SwLabel6.TabIndex = 6
        Me.SwLabel6.Text = "Accident / Problem Date:"
        Me.SwLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel6.ZControlId = 0
        '
        'dtpAccidentDt
        '
        Me.dtpAccidentDt.Checked = False
        Me.dtpAccidentDt.Location = New System.Drawing.Point(120, 97)
        Me.dtpAccidentDt.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpAccidentDt.Name = "dtpAccidentDt"
        Me.dtpAccidentDt.ShowCheckBox = True
        Me.dtpAccidentDt.Size = New System.Drawing.Size(288, 24)
        Me.dtpAccidentDt.TabIndex = 4
        Me.dtpAccidentDt.ZColumnName = "accident_dt"
        Me.dtpAccidentDt.ZControlId = 0
        Me.dtpAccidentDt.ZIsKey = False
        Me.dtpAccidentDt.ZTableName = Nothing
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.tpKiosk)
        Me.TabControl1.Controls.Add(Me.tpInsurance)
        Me.TabControl1.Controls.Add(Me.tpBilling)
        Me.TabControl1.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.TabControl1.Location = New System.Drawing.Point(88, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(708, 584)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.cbDefaultCase)
        Me.TabPage1.Controls.Add(Me.pbRemoveGuarantor)
        Me.TabPage1.Controls.Add(Me.txtGuarantor)
        Me.TabPage1.Controls.Add(Me.pbGetGuarantor)
        Me.TabPage1.Controls.Add(Me.SwLabel116)
        Me.TabPage1.Controls.Add(Me.SwTextBox2)
        Me.TabPage1.Controls.Add(Me.SwLabel82)
        Me.TabPage1.Controls.Add(Me.SwLabel57)
        Me.TabPage1.Controls.Add(Me.cmbLawyer)
        Me.TabPage1.Controls.Add(Me.SwLabel44)
        Me.TabPage1.Controls.Add(Me.SwCheckBox8)
        Me.TabPage1.Controls.Add(Me.SwLabel4)
        Me.TabPage1.Controls.Add(Me.cmbFeeProfiles)
        Me.TabPage1.Controls.Add(Me.dtpStartVisitCount)
        Me.TabPage1.Controls.Add(Me.SwLabel46)
        Me.TabPage1.Controls.Add(Me.SwCheckBox7)
        Me.TabPage1.Controls.Add(Me.SwLabel41)
        Me.TabPage1.Controls.Add(Me.SwTextBox15)
        Me.TabPage1.Controls.Add(Me.cmbTransitionedOut)
        Me.TabPage1.Controls.Add(Me.cmbTransitionedIn)
        Me.TabPage1.Controls.Add(Me.SwLabel39)
        Me.TabPage1.Controls.Add(Me.SwLabel38)
        Me.TabPage1.Controls.Add(Me.SwTextBox1)
        Me.TabPage1.Controls.Add(Me.SwLabel16)
        Me.TabPage1.Controls.Add(Me.txtStartVisitCountAt)
        Me.TabPage1.Controls.Add(Me.lblStartVisitCountAt)
        Me.TabPage1.Controls.Add(Me.SwCheckBox9)
        Me.TabPage1.Controls.Add(Me.cmbStatus)
        Me.TabPage1.Controls.Add(Me.lblStatus)
        Me.TabPage1.Controls.Add(Me.txtCaseDescription)
        Me.TabPage1.Controls.Add(Me.SwLabel26)
        Me.TabPage1.Controls.Add(Me.cmbAccidentType)
        Me.TabPage1.Controls.Add(Me.btnReferralSearch)
        Me.TabPage1.Controls.Add(Me.SwCheckBox1)
        Me.TabPage1.Controls.Add(Me.cmbOffice)
        Me.TabPage1.Controls.Add(Me.cmbProvider)
        Me.TabPage1.Controls.Add(Me.SwLabel13)
        Me.TabPage1.Controls.Add(Me.SwLabel14)
        Me.TabPage1.Controls.Add(Me.txtChiefComplaint)
        Me.TabPage1.Controls.Add(Me.lblComplaints)
        Me.TabPage1.Controls.Add(Me.SwLabel2)
        Me.TabPage1.Controls.Add(Me.txtVisitsAllowed)
        Me.TabPage1.Controls.Add(Me.SwLabel1)
        Me.TabPage1.Controls.Add(Me.dtpAccidentDt)
        Me.TabPage1.Controls.Add(Me.SwLabel6)
        Me.TabPage1.Controls.Add(Me.cmbReferredBy)
        Me.TabPage1.Controls.Add(Me.SwLabel5)
        Me.TabPage1.Controls.Add(Me.cmbType)
        Me.TabPage1.Controls.Add(Me.txtCaseId)
        Me.TabPage1.Controls.Add(Me.txtPatientId)
        Me.TabPage1.Controls.Add(Me.SwLabel40)
        Me.TabPage1.Controls.Add(Me.SwTextBox14)
        Me.TabPage1.Controls.Add(Me.txtGuarantorType)
        Me.TabPage1.Controls.Add(Me.txtGuarantorId)
        Me.TabPage1.Location = New System.Drawing.Point(4, 27)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(700, 553)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Main"
        '
        'cbDefaultCase
        '
        Me.cbDefaultCase.BackColor = System.Drawing.Color.Transparent
        Me.cbDefaultCase.Location = New System.Drawing.Point(512, 66)
        Me.cbDefaultCase.Name = "cbDefaultCase"
        Me.cbDefaultCase.Size = New System.Drawing.Size(120, 25)
        Me.cbDefaultCase.TabIndex = 55
        Me.cbDefaultCase.Text = "Default Case"
        Me.cbDefaultCase.UseVisualStyleBackColor = False
        Me.cbDefaultCase.ZCheckedColor = CType(0, Short)
        Me.cbDefaultCase.ZColumnName = "default_case"
        Me.cbDefaultCase.ZControlId = 0
        Me.cbDefaultCase.ZDatabaseValue = Nothing
        Me.cbDefaultCase.ZIsKey = False
        Me.cbDefaultCase.ZSaveValue = "Y"
        Me.cbDefaultCase.ZTableName = Nothing
        '
        'pbRemoveGuarantor
        '
        Me.pbRemoveGuarantor.Location = New System.Drawing.Point(528, 484)
        Me.pbRemoveGuarantor.Name = "pbRemoveGuarantor"
        Me.pbRemoveGuarantor.Size = New System.Drawing.Size(88, 26)
        Me.pbRemoveGuarantor.TabIndex = 54
        Me.pbRemoveGuarantor.Text = "Remove"
        Me.pbRemoveGuarantor.ZControlId = 0
        '
        'txtGuarantor
        '
        Me.txtGuarantor.BackColor = System.Drawing.Color.White
        Me.txtGuarantor.EnableSpellChecking = False
        Me.txtGuarantor.Location = New System.Drawing.Point(120, 483)
        Me.txtGuarantor.MaxLength = 15
        Me.txtGuarantor.Name = "txtGuarantor"
        Me.txtGuarantor.ReadOnly = True
        Me.txtGuarantor.Size = New System.Drawing.Size(264, 24)
        Me.txtGuarantor.TabIndex = 47
        Me.txtGuarantor.Z_Val_FieldReference = Nothing
        Me.txtGuarantor.Z_Val_MaskEdit = ""
        Me.txtGuarantor.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.txtGuarantor.Z_Val_Required = False
        Me.txtGuarantor.Z_Val_ShowErrorIcon = False
        Me.txtGuarantor.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.TextOnly
        Me.txtGuarantor.Z_Val_ValidText = Nothing
        Me.txtGuarantor.ZColumnName = ""
        Me.txtGuarantor.ZControlId = 0
        Me.txtGuarantor.ZDataType = Nothing
        Me.txtGuarantor.ZIsKey = False
        Me.txtGuarantor.ZNotesMiscKey = False
        Me.txtGuarantor.ZScreenPartId = 0
        Me.txtGuarantor.ZTableName = Nothing
        '
        'pbGetGuarantor
        '
        Me.pbGetGuarantor.Location = New System.Drawing.Point(403, 483)
        Me.pbGetGuarantor.Name = "pbGetGuarantor"
        Me.pbGetGuarantor.Size = New System.Drawing.Size(119, 26)
        Me.pbGetGuarantor.TabIndex = 48
        Me.pbGetGuarantor.Text = "Get Guarantor"
        Me.pbGetGuarantor.ZControlId = 0
        '
        'SwLabel116
        '
        Me.SwLabel116.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel116.Location = New System.Drawing.Point(0, 484)
        Me.SwLabel116.Name = "SwLabel116"
        Me.SwLabel116.Size = New System.Drawing.Size(85, 24)
        Me.SwLabel116.TabIndex = 46
        Me.SwLabel116.Text = "Guarantor:"
        Me.SwLabel116.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel116.ZControlId = 0
        '
        'SwTextBox2
        '
        Me.SwTextBox2.EnableSpellChecking = False
        Me.SwTextBox2.Location = New System.Drawing.Point(120, 453)
        Me.SwTextBox2.MaxLength = 60
        Me.SwTextBox2.Name = "SwTextBox2"
        Me.SwTextBox2.Size = New System.Drawing.Size(496, 24)
        Me.SwTextBox2.TabIndex = 45
        Me.SwTextBox2.Z_Val_FieldReference = Nothing
        Me.SwTextBox2.Z_Val_MaskEdit = ""
        Me.SwTextBox2.Z_Val_RegExPattern = Melralin.Solutions.swWindowControls.swTextBox.RegularExpressionModes.None
        Me.SwTextBox2.Z_Val_Required = False
        Me.SwTextBox2.Z_Val_ShowErrorIcon = False
        Me.SwTextBox2.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.TextOnly
        Me.SwTextBox2.Z_Val_ValidText = Nothing
        Me.SwTextBox2.ZColumnName = "adjuster_info"
        Me.SwTextBox2.ZControlId = 0
        Me.SwTextBox2.ZDataType = Nothing
        Me.SwTextBox2.ZIsKey = False
        Me.SwTextBox2.ZNotesMiscKey = False
        Me.SwTextBox2.ZScreenPartId = 0
        Me.SwTextBox2.ZTableName = Nothing
        '
        'SwLabel82
        '
        Me.SwLabel82.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel82.Location = New System.Drawing.Point(0, 453)
        Me.SwLabel82.Name = "SwLabel82"
        Me.SwLabel82.Size = New System.Drawing.Size(112, 24)
        Me.SwLabel82.TabIndex = 44
        Me.SwLabel82.Text = "Adjuster Info:"
        Me.SwLabel82.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel82.ZControlId = 0
        '
        'SwLabel57
        '
        Me.SwLabel57.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel57.Location = New System.Drawing.Point(0, 421)
        Me.SwLabel57.Name = "SwLabel57"
        Me.SwLabel57.Size = New System.Drawing.Size(100, 23)
        Me.SwLabel57.TabIndex = 42
        Me.SwLabel57.Text = "Lawyer:"
        Me.SwLabel57.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel57.ZControlId = 0
        '
        'cmbLawyer
        '
        Me.cmbLawyer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLawyer.Location = New System.Drawing.Point(120, 421)
        Me.cmbLawyer.Name = "cmbLawyer"
        Me.cmbLawyer.Size = New System.Drawing.Size(496, 26)
        Me.cmbLawyer.TabIndex = 43
        Me.cmbLawyer.ZColumnName = "lawyer_id"
        Me.cmbLawyer.ZComboBoxId = 79
        Me.cmbLawyer.ZControlId = 0
        Me.cmbLawyer.ZDataType = "Number"
        Me.cmbLawyer.ZIsKey = False
        Me.cmbLawyer.ZTableName = Nothing
        '
        'SwLabel44
        '
        Me.SwLabel44.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel44.Location = New System.Drawing.Point(344, 391)
        Me.SwLabel44.Name = "SwLabel44"
        Me.SwLabel44.Size = New System.Drawing.Size(224, 24)
        Me.SwLabel44.TabIndex = 41
        Me.SwLabel44.Text = "(Old - use insurance tab)"
        Me.SwLabel44.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel44.ZControlId = 0
        '
        'SwCheckBox8
        '
        Me.SwCheckBox8.BackColor = System.Drawing.Color.Transparent
        Me.SwCheckBox8.Location = New System.Drawing.Point(216, 360)
        Me.SwCheckBox8.Name = "SwCheckBox8"
        Me.SwCheckBox8.Size = New System.Drawing.Size(400, 25)
        Me.SwCheckBox8.TabIndex = 20
        Me.SwCheckBox8.Text = "Use Referred By on insurance claim also"
        Me.SwCheckBox8.UseVisualStyleBackColor = False
        Me.SwCheckBox8.ZCheckedColor = CType(0, Short)
        Me.SwCheckBox8.ZColumnName = "referred_by_on_claim"
        Me.SwCheckBox8.ZControlId = 0
        Me.SwCheckBox8.ZDatabaseValue = Nothing
        Me.SwCheckBox8.ZIsKey = False
        Me.SwCheckBox8.ZSaveValue = "Y"
        Me.SwCheckBox8.ZTableName = Nothing
        '
        'SwLabel4
        '
        Me.SwLabel4.BackColor = System.Drawing.Color.Transparent
        Me.SwLabel4.Location = New System.Drawing.Point(0, 193)
        Me.SwLabel4.Name = "SwLabel4"
        Me.SwLabel4.Size = New System.Drawing.Size(100, 23)
        Me.SwLabel4.TabIndex = 39
        Me.SwLabel4.Text = "Fee Profile:"
        Me.SwLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SwLabel4.ZControlId = 0
        '
        'cmbFeeProfiles
        '
        Me.cmbFeeProfiles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFeeProfiles.Location = New System.Drawing.Point(120, 193)
        Me.cmbFeeProfiles.Name = "cmbFeeProfiles"
        Me.cmbFeeProfiles.Size = New System.Drawing.Size(496, 26)
        Me.cmbFeeProfiles.TabIndex = 10
        Me.cmbFeeProfiles.ZColumnName = "fee_profile_id"
        Me.cmbFeeProfiles.ZComboBoxId = 44
        Me.cmbFeeProfiles.ZControlId = 0
        Me.cmbFeeProfiles.ZDataType = "Number"
        Me.cmbFeeProfiles.ZIsKey = False
        Me.cmbFeeProfiles.ZTableName = Nothing
        '
        'dtpStartVisitCount
        '
        Me.dtpStartVisitCount.Checked = False
        Me.dtpStartVisitCount.Location = New System.Drawing.Point(334, 36)
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
        InitializeComponentPart7()
    End Sub
End Class
