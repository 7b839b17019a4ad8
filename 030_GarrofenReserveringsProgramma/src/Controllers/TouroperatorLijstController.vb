' Caches the tour operators that are not soft-deleted in one shared BindingList, behind a lazily
' created singleton, and notifies list views when the cache changes. FetchAll loads the cache once
' under double-checked locking. Notify(item, action) patches it by ID or clears it so that it is
' reloaded. Lookups usually read the cache, but GetById can query a supplied unit of work
' directly.
Namespace Controllers
    Public Class TouroperatorLijstController
        Inherits Observable(Of System.Collections.Generic.List(Of Garrofen.Data.Models.Touroperator),
                ViewUpdateArgs)

#Region "Singleton implementation"
        ''' <summary>
        ''' Shared state: Reset drops only the controller instance, and the cache survives until
        ''' Notify(Nothing, CrudActie.None) clears it.
        ''' </summary>
        Private Shared varController As TouroperatorLijstController
        Private Shared varCache As System.ComponentModel.BindingList(Of Garrofen.Data.Models.Touroperator)
        Private Shared varLock As New Object()

        Private Sub New()
            ' Constructors daarbuiten gaan het singleton patroon tegen.
        End Sub

        Public Shared Sub Reset()
            varController = Nothing
        End Sub

#End Region

#Region "Properties"
        Public Shared Function InstanceGet() As TouroperatorLijstController
            SyncLock varLock
                If TouroperatorLijstController.varController Is Nothing Then
                    TouroperatorLijstController.varController = New TouroperatorLijstController
                End If
                Return TouroperatorLijstController.varController
            End SyncLock
        End Function

        ''' <summary>
        ''' Without a unit of work, the lookup uses the cache and returns Nothing when there is no
        ''' match. With one, it queries the database without tracking, which also finds soft-deleted
        ''' rows. In that case First throws when the ID does not exist.
        ''' </summary>
        Function GetById(id As Integer, Optional unitOfWork As Garrofen.Data.Interfaces.IUnitOfWork = Nothing) As Data.Models.Touroperator
            If unitOfWork Is Nothing Then
                Return FetchAll().Where(Function(a) a.ID = id).FirstOrDefault
            Else
                Return (From a In unitOfWork.Touroperator.AsNoTracking Where a.ID = id Select a).First
            End If
        End Function

        ''' <summary>
        ''' Loads only rows whose IsDeleted is not set. Later reads return the same BindingList
        ''' instance until the cache is cleared.
        ''' </summary>
        Public Function FetchAll() As System.ComponentModel.BindingList(Of Data.Models.Touroperator)
            If varCache IsNot Nothing Then Return varCache
            SyncLock varLock
                If varCache Is Nothing Then
                    Using unitOfWork As New Garrofen.Data.UnitOfWork(
                        Garrofen.ReserveringsProgramma.Controllers.DatabaseController.ConnectionStringEF)
                        varCache = New System.ComponentModel.BindingList(Of Data.Models.Touroperator)(
                            (From a In unitOfWork.Touroperator.AsNoTracking Where a.IsDeleted Is Nothing Select a).ToList)

                    End Using
                End If
            End SyncLock
            Return varCache
        End Function

        ''' <summary>
        ''' Matches by ID. Update replaces the entry and Delete removes it. When nothing matches,
        ''' the item is appended unless the action is Delete. A Nothing item with CrudActie.None
        ''' clears the cache so it is reloaded on next use.
        ''' </summary>
        Public Overloads Sub Notify(item As Data.Models.Touroperator, action As CrudActie)
            Dim onBestaand As Boolean = False

            If item Is Nothing AndAlso action = CrudActie.None Then
                varCache = Nothing
            Else
                For counter As Integer = 0 To varCache.Count - 1
                    If varCache.Item(counter).ID = item.ID Then
                        If action = CrudActie.Update Then
                            varCache.Item(counter) = item
                        ElseIf action = CrudActie.Delete Then
                            varCache.RemoveAt(counter)
                        End If
                        onBestaand = True
                        Exit For
                    End If
                Next

                If onBestaand = False AndAlso action <> CrudActie.Delete Then
                    varCache.Add(item)
                End If
            End If

            Notify(GetObservableObject(), New ViewUpdateArgs(False, CrudActie.None, "Lijst accommodaties bijgewerkt", ""))
        End Sub

        ''' <summary>
        ''' Returns a fresh List copy on each call.
        ''' </summary>
        Public Overrides Function GetObservableObject() As System.Collections.Generic.List(Of Data.Models.Touroperator)
            Return FetchAll().ToList
        End Function

        Public Overloads Sub Notify()
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, "Notify()", ""))
        End Sub
#End Region

#Region "Functions"
        ''' <summary>
        ''' Returns the ID of the first cached operator whose Naam equals the name. With no match,
        ''' FirstOrDefault on Integer IDs returns 0.
        ''' </summary>
        Public Function FindByName(name As String) As Integer

            Return FetchAll().Where(Function(t) t.Naam = name).Select(Function(t) t.ID).FirstOrDefault

        End Function

#End Region

    End Class

End Namespace
