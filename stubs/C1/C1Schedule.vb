' Stand-in for the ComponentOne schedule data types (C1.C1Schedule) and the scheduler object
' (C1.Win.C1Schedule.C1Schedule), which no package registry serves: plain classes that keep what is
' set. An appointment keeps its stored properties text as it is (AppointmentProperties) and is never
' recurring; labels, contacts and categories are items with an Id and a Text in the storages.
Imports System.Collections.ObjectModel

Namespace C1.C1Schedule

    ''' <summary>
    ''' Plain holders that keep what is set and do no scheduling: the scheduler object hands out one
    ''' DataStorage whose four storages each start with an empty collection, and an Appointment gets
    ''' its Key only from its constructor.
    ''' </summary>
    Public Class BaseObject
        Public Property Id As Integer
        Public Property Text As String
        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    Public Class Label
        Inherits BaseObject
    End Class

    Public Class Contact
        Inherits BaseObject
    End Class

    Public Class Category
        Inherits BaseObject
    End Class

    Public Class Status
        Inherits BaseObject
    End Class

    Public Class LabelCollection
        Inherits Collection(Of Label)
    End Class

    Public Class ContactCollection
        Inherits Collection(Of Contact)
    End Class

    Public Class CategoryCollection
        Inherits Collection(Of Category)
    End Class

    Public Class AppointmentCollection
        Inherits Collection(Of Appointment)
    End Class

    Public Class Appointment
        Public ReadOnly Property Key As Integer
        Public Property Location As String
        Public Property Start As DateTime
        Public Property [End] As DateTime
        Public Property Subject As String
        Public Property Body As String
        Public Property Label As Label
        Public Property Tag As Object
        Public Property BusyStatus As Status
        Public ReadOnly Property Links As New ContactCollection
        Public ReadOnly Property Categories As New CategoryCollection
        Public ReadOnly Property AppointmentProperties As String
        Public ReadOnly Property IsRecurring As Boolean

        Public Sub New(ByVal nKey As Integer)
            Key = nKey
        End Sub

        Public Sub SetAppointmentProperties(ByVal sProperties As String)
            _AppointmentProperties = sProperties
        End Sub

        Public Sub ClearRecurrencePattern()
            _IsRecurring = False
        End Sub
    End Class

    Public Class AppointmentStorage
        Public ReadOnly Property Appointments As New AppointmentCollection
    End Class

    Public Class LabelStorage
        Public ReadOnly Property Labels As New LabelCollection
    End Class

    Public Class ContactStorage
        Public ReadOnly Property Contacts As New ContactCollection
    End Class

    Public Class CategoryStorage
        Public ReadOnly Property Categories As New CategoryCollection
    End Class

    Public Class DataStorage
        Public ReadOnly Property AppointmentStorage As New AppointmentStorage
        Public ReadOnly Property LabelStorage As New LabelStorage
        Public ReadOnly Property ContactStorage As New ContactStorage
        Public ReadOnly Property CategoryStorage As New CategoryStorage
    End Class
End Namespace

Namespace C1.Win.C1Schedule
    Public Class C1Schedule
        Public ReadOnly Property DataStorage As New Global.C1.C1Schedule.DataStorage
    End Class
End Namespace
