Partial Class PatientImagesMockup

    ''' <summary>The code names the ink picture swInkPicture; the designer's control is ipPatientPictures.</summary>
    Friend ReadOnly Property swInkPicture As melralin.solutions.inkcontrols.swInkPicture
        Get
            Return ipPatientPictures
        End Get
    End Property

End Class
