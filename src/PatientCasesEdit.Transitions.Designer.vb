Partial Class PatientCasesEdit
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave

    Friend WithEvents SwLabel38 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel39 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents cmbTransitionedIn As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents cmbTransitionedOut As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents SwLabel40 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwTextBox14 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel41 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwTextBox15 As Melralin.Solutions.swWindowControls.swTextBox
End Class
