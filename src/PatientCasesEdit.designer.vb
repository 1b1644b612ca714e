Partial Class PatientCasesEdit
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave

    Public Event Populate As PopulateEventHandler
    Public Event PatientSelected As PatientSelectedEventHandler

    Friend WithEvents pbCopy As Melralin.Solutions.swWindowControls.swButtonGeneric
    Friend WithEvents SwCheckBox7 As Melralin.Solutions.swWindowControls.swCheckBox
    Friend WithEvents SwLabel43 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents cmbFormGroup As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents cbPrintEmployer As Melralin.Solutions.swWindowControls.swCheckBox
    Friend WithEvents dtpOutcome1After As Melralin.Solutions.swWindowControls.swDateTimePicker
    Friend WithEvents dtpOutcome2After As Melralin.Solutions.swWindowControls.swDateTimePicker
    Friend WithEvents dtpOutcome3After As Melralin.Solutions.swWindowControls.swDateTimePicker
    Friend WithEvents dtpStartVisitCount As Melralin.Solutions.swWindowControls.swDateTimePicker
    Friend WithEvents SwLabel46 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents tpInsurance As System.Windows.Forms.TabPage
    Friend WithEvents gbDetails1 As Melralin.Solutions.swWindowControls.swGroupBox
    Friend WithEvents SwGroupBox2 As Melralin.Solutions.swWindowControls.swGroupBox
    Friend WithEvents SwLabel50 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel49 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel48 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel47 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents cmbInsurance4 As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents cmbInsurance3 As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents cmbInsurance2 As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents cmbInsurance As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents SwLabel55 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents dtpInsEffectiveDt As Melralin.Solutions.swWindowControls.swDateTimePicker
    Friend WithEvents txtGroupName As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel54 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtGroupNo As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel52 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel53 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtPolicy As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents cmbRelationToIns As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents SwLabel51 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel58 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents dtpSignatureOnFile As Melralin.Solutions.swWindowControls.swDateTimePicker
    Friend WithEvents SwLabel56 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtInsured As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents cbReleaseSignature As Melralin.Solutions.swWindowControls.swCheckBox
    Friend WithEvents cbAcceptAssignment As Melralin.Solutions.swWindowControls.swCheckBox
    Friend WithEvents pbDetails1 As Melralin.Solutions.swWindowControls.swButton
    Friend WithEvents txtClaimNo As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel59 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents pbSwitch4 As Melralin.Solutions.swWindowControls.swButton
    Friend WithEvents pbSwitch3 As Melralin.Solutions.swWindowControls.swButton
    Friend WithEvents pbSwitch2 As Melralin.Solutions.swWindowControls.swButton
    Friend WithEvents pbSwitch As Melralin.Solutions.swWindowControls.swButton
    Friend WithEvents pbDeleteIns4 As Melralin.Solutions.swWindowControls.swButton
    Friend WithEvents pbDeleteIns3 As Melralin.Solutions.swWindowControls.swButton
    Friend WithEvents pbDeleteIns2 As Melralin.Solutions.swWindowControls.swButton
    Friend WithEvents pbDeleteIns As Melralin.Solutions.swWindowControls.swButton
    Friend WithEvents pbDetails4 As Melralin.Solutions.swWindowControls.swButton
End Class
