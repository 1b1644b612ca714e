' Event signatures shared by the patient windows (root namespace).
Public Delegate Sub PatientSelectedEventHandler(ByVal PatientId As Integer, ByVal PatientName As String, ByVal PatientFromMenu As Boolean, ByVal CurrentVisitId As Integer)
Public Delegate Sub PopulateEventHandler()
