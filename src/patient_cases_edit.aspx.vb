Imports melralin.solutions.swWindowControls


Partial Public Class PatientCasesEdit
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave

End Class
