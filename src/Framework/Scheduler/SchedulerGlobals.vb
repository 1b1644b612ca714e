Imports Sched = C1.C1Schedule
Imports melralin.solutions.globals
Imports melralin.solutions.swdbhelper

Namespace Global

    ''' <summary>
    ''' The only action; it is passed to the appointment window's scheduler constructor.
    ''' </summary>
    Public Enum SchedulerAction
        Edit
    End Enum

End Namespace

Namespace Global.SchedulerGlobals

    ''' <summary>
    ''' The scheduler's shared state: the scheduler whose storages hold the visit types (labels),
    ''' providers (contacts) and service types (categories), the providers' calendar sync settings,
    ''' and the calendar sync queue.
    ''' </summary>
    Public NotInheritable Class globals

        Public Structure StructAppointmentDetails
            Public PaymentId As Integer
            Public Phone As String
            Public ConfirmedStatus As String
            Public ExternalId As String
            Public PatientGeneralNote As String
            Public ReminderSent As String
            Public OfficeId As Integer
            Public PatientId As Integer
            Public CaseId As Integer
            Public DateOfBirth As Date
            Public RoomAssignment As String
        End Structure

        ''' <summary>
        ''' bCanSync is True only when the provider's calendar_sync column is "Y"; Email holds the
        ''' sync address.
        ''' </summary>
        Public Class SyncProvider
            Public ProviderId As Integer
            Public bCanSync As Boolean
            Public Email As String
        End Class

        ''' <summary>
        ''' Built on the first read of gScheduler and kept afterwards. Nothing in this class resets
        ''' it, so its storages are filled from the database once.
        ''' </summary>
        Private Shared oScheduler As C1.Win.C1Schedule.C1Schedule
        ''' <summary>
        ''' Follows the same lazy pattern as oScheduler and is loaded once, on the first read of
        ''' gSyncProviders.
        ''' </summary>
        Private Shared aSyncProviders As List(Of SyncProvider)

        ''' <summary>
        ''' The private constructor keeps the class from being instantiated; every member is Shared.
        ''' </summary>
        Private Sub New()
        End Sub

        Public Shared ReadOnly Property gScheduler As C1.Win.C1Schedule.C1Schedule
            Get
                If oScheduler Is Nothing Then
                    oScheduler = New C1.Win.C1Schedule.C1Schedule
                    Dim ds As Sched.DataStorage = oScheduler.DataStorage
                    For Each aRow As Object() In ReadRows(gDBConnection2, "SELECT visit_type_id, description FROM visit_type")
                        ' Label, contact and category ids are the database ids, so
                        ' GetLabelCollectionItem and GetCollectionItem can find an item by visit
                        ' type, provider or service type id.
                        ds.LabelStorage.Labels.Add(New Sched.Label With {.Id = intNullToEmpty(aRow(0)), .Text = sNullToEmpty(aRow(1))})
                    Next
                    For Each aRow As Object() In ReadRows(gDBConnection2, "SELECT provider_id, first_name, last_name FROM providers")
                        ds.ContactStorage.Contacts.Add(New Sched.Contact With {.Id = intNullToEmpty(aRow(0)), .Text = sNullToEmpty(aRow(1)) & " " & sNullToEmpty(aRow(2))})
                    Next
                    For Each aRow As Object() In ReadRows(gDBConnection2, "SELECT service_type_id, description FROM service_type")
                        ds.CategoryStorage.Categories.Add(New Sched.Category With {.Id = intNullToEmpty(aRow(0)), .Text = sNullToEmpty(aRow(1))})
                    Next
                End If
                Return oScheduler
            End Get
        End Property

        ''' <summary>The providers whose appointments go to an outside calendar, with its address.</summary>
        Public Shared ReadOnly Property gSyncProviders As List(Of SyncProvider)
            Get
                If aSyncProviders Is Nothing Then
                    aSyncProviders = New List(Of SyncProvider)
                    ' Providers with a null sync_email are left out entirely.
                    For Each aRow As Object() In ReadRows(gDBConnection2, "SELECT provider_id, sync_email, calendar_sync FROM providers WHERE sync_email IS NOT NULL")
                        aSyncProviders.Add(New SyncProvider With {.ProviderId = intNullToEmpty(aRow(0)), .Email = sNullToEmpty(aRow(1)), .bCanSync = sNullToEmpty(aRow(2)) = "Y"})
                    Next
                End If
                Return aSyncProviders
            End Get
        End Property

        Public Shared Function GetLabelCollectionItem(ByVal nId As Integer, ByVal labels As Sched.LabelCollection) As Sched.Label
            ' Returns the first label with the id, or Nothing when none matches.
            Return labels.FirstOrDefault(Function(o) o.Id = nId)
        End Function

        Public Shared Function GetCollectionItem(ByVal nId As Integer, ByVal coll As IEnumerable) As Sched.BaseObject
            ' Cast raises InvalidCastException if an item is not a BaseObject. Otherwise this
            ' returns the first match, or Nothing.
            Return coll.Cast(Of Sched.BaseObject).FirstOrDefault(Function(o) o.Id = nId)
        End Function

        ''' <summary>Queues the removal of the appointment from the provider's outside calendar.</summary>
        Public Shared Sub QueueGoogleSyncDelete(ByVal sEmail As String, ByVal sAppointmentId As String, ByVal sEventId As String)
            ' Only adds a queue row: the address, appointment id, outside event id and action 'D'.
            ' The queued time is computed in the database by dbo.offsetdate from gTimeOffset.
            dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, "INSERT INTO calendar_sync_queue (email, appointment_id, ext_event_id, action, queued_dt) VALUES (@email, @appointment_id, @ext_event_id, 'D', dbo.offsetdate(@offset))",
                Prm("@email", sEmail), Prm("@appointment_id", sAppointmentId), Prm("@ext_event_id", sEventId), Prm("@offset", gTimeOffset))
        End Sub

    End Class

End Namespace
