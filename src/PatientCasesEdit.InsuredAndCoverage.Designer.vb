Partial Public Class PatientCasesEdit
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave

    'REQUIRED BY THE WINDOWS FORM DESIGNER
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents SwLabel75 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel76 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtPolicy4 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents cmbRelationToIns4 As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents SwLabel77 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents pbGetInsured1 As Melralin.Solutions.swWindowControls.swButton
    Friend WithEvents pbGetInsured2 As Melralin.Solutions.swWindowControls.swButton
    Friend WithEvents pbGetInsured3 As Melralin.Solutions.swWindowControls.swButton
    Friend WithEvents pbGetInsured4 As Melralin.Solutions.swWindowControls.swButton
    Friend WithEvents txtInsuredType As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtInsuredId As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtInsuredType4 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtInsuredId4 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtInsuredType2 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtInsuredId2 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtInsuredType3 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtInsuredId3 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents miDeleteVisit As System.Windows.Forms.MenuItem
    Friend WithEvents SwLabel91 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents cmbAutoPlace4 As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents lblState As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents cmbAutoPlace As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents SwLabel89 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents cmbAutoPlace2 As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents SwLabel90 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents cmbAutoPlace3 As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents SwLabel92 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel95 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents cmbPayType As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents txtDeductible As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel93 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel94 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtCoverage As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtCoverage4 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel102 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents cmbPayType4 As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents txtDeductible4 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel103 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel104 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtCoverage2 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel96 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents cmbPayType2 As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents txtDeductible2 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel97 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel98 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtCoverage3 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel99 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents cmbPayType3 As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents txtDeductible3 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel100 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel101 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel110 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel109 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel108 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel107 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel106 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel105 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtOutcomeDays3 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtOutcomeDays2 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtOutcomeDays1 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwTextBox2 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel82 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel57 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents cmbLawyer As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents SwLabel44 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwCheckBox8 As Melralin.Solutions.swWindowControls.swCheckBox
    Friend WithEvents cmbMedicareInsTypeCode2 As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents lblMedicareType2 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents cmbMedicareInsTypeCode3 As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents SwLabel111 As Melralin.Solutions.swWindowControls.swLabel

End Class
