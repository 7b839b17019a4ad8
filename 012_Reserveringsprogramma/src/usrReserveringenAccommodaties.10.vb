' Loads Keyplan tasks due in roughly the next week and links each one to the scheduler
' accommodation whose ID matches its bungalow reference, storing them per accommodation ID in
' _taken before the scheduler is redrawn. This only runs when the Keyplan module is licensed and
' both Keyplan credentials are filled in. The HTTP client is resolved once and kept in a field,
' and the task list is rebuilt from scratch on every call. Option Compare Text makes the string
' comparisons here case-insensitive.
Option Compare Text

Imports Garrofen
Imports Garrofen.Data.Models
Imports Garrofen.Reserveringsprogramma.Controllers
Imports System.Collections.Concurrent
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.ReserveringsProgramma
Imports DevExpress.XtraScheduler
Imports Unity

Partial Public Class usrReserveringenAccommodaties
    Inherits System.Windows.Forms.UserControl
    Implements IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs), IObserver(Of List(Of Accommodatie), ViewUpdateArgs), IObserver(Of List(Of Vakantie), ViewUpdateArgs)

#Region "IObserver"

    Async Sub UpdateKeyplan()
        Try
            If LicentiecodeController.IsModuleActive(GarrofenModule.Keyplan) Then
                Dim instellingBase = InstellingenBeheerController.InstanceGet.GetObservableObject
                If Not String.IsNullOrWhiteSpace(instellingBase.KeyplanUsername) AndAlso Not String.IsNullOrWhiteSpace(instellingBase.KeyplanPassword) Then
                    ' A new dictionary on each run means accommodations that have no tasks this
                    ' time lose the tasks stored for them earlier.
                    _taken = New ConcurrentDictionary(Of Integer, List(Of Keyplan.KeyplanHelper.Tasks))
                    ' The client is created only on the first run and reused by later updates.
                    If _keyplanHttpClient Is Nothing Then
                        _keyplanHttpClient = Garrofen.Shared.Container.RootContainer.Resolve(Of IProvideHttpClient).GetClient(HttpClientType.Keyplan)
                    End If
                    Dim keyplanClient = Await Keyplan.KeyplanHelper.GetKeyplanClient(instellingBase, _keyplanHttpClient)

                    Dim tasks = Await Keyplan.KeyplanHelper.GetTasks(keyplanClient)
                    ' Both bounds are exclusive and include the time of day; at 10:00 on day D,
                    ' only deadlines after 10:00 on D-1 and before 10:00 on D+7 are kept.
                    tasks = tasks.Where(Function(x) x.deadline_datetime > Now.AddDays(-1) AndAlso x.deadline_datetime < Now.AddDays(7)).ToList

                    If tasks.Count > 0 Then
                        For Each row As Resource In SchedulerStorage1.Resources.Items
                            Dim accommodatie = CType(SchedulerStorage1.GetObjectRow(row), Accommodatie)
                            ' The match compares text, so an accommodation with ID 42 matches the
                            ' reference "42" but not "042".
                            If tasks.Where(Function(t) t.bungalow_reference = accommodatie.ID.ToString).Any Then
                                ' If the same accommodation ID appears twice among the resources,
                                ' TryAdd keeps the first list.
                                _taken.TryAdd(accommodatie.ID, tasks.Where(Function(t) t.bungalow_reference = accommodatie.ID.ToString).ToList)
                            End If
                        Next
                    End If
                    ' The scheduler is redrawn even when no tasks were found, so it reflects the
                    ' emptied task list.
                    RefreschScheduler()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
