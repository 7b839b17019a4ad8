' Keeps one process-wide cache of non-deleted arrangements, ordered by name and loaded with their
' accommodations, extra costs and country, and lets views observe it. FetchAll fills the cache
' once under a shared lock, and most lookups and filters read from it. GetById reads the database
' directly only when a unit of work is passed. After a change, callers pass the item and action to
' Notify, which patches or clears the cache and then pushes a fresh list to observers.
Imports System.ComponentModel
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports System.Data.Entity
Imports Z.EntityFramework.Plus

Namespace Controllers

    Public Class ArrangementLijstController
        Inherits Observable(Of List(Of Arrangement), ViewUpdateArgs)

        Private Shared varController As ArrangementLijstController
        Private Shared varCache As BindingList(Of Arrangement)
        ''' <summary>
        ''' One lock guards both creating the single instance and loading the cache.
        ''' </summary>
        Private Shared varLock As New Object

        ''' <summary>
        ''' Private, so the only instance comes from InstanceGet.
        ''' </summary>
        Private Sub New()

        End Sub

        Public Shared Function InstanceGet() As ArrangementLijstController
            SyncLock varLock
                If varController Is Nothing Then
                    varController = New ArrangementLijstController
                End If
            End SyncLock

            Return varController

        End Function

        Public Function GetById(id As Integer, Optional unitOfWork As IUnitOfWork = Nothing) As Arrangement
            Dim mvtItem As Arrangement
            If unitOfWork IsNot Nothing Then
                ' This path reads untracked rows straight from the database, skips the deleted
                ' filter, and throws through First when the id is missing. The cached path below
                ' returns Nothing instead.
                mvtItem = unitOfWork.Arrangement.AsNoTracking.Include("ArrangementAccommodaties").Include("ArrangementExtraKosten").Include("ArrangementLand").Where(Function(a) a.ID = id).Select(Function(a) a).First
            Else
                mvtItem = FetchAll.Where(Function(a) a.ID = id).FirstOrDefault
            End If
            Return mvtItem
        End Function
        Public Shared Function GetArrangementIds() As Integer()
            Using uow = New UnitOfWork(DatabaseController.ConnectionStringEF)
                ' Uses the same deleted filter as FetchAll, but reads fresh from the database
                ' rather than from the cache.
                Dim Ids = uow.Arrangement.FindAll.Where(Function(a) a.IsDeleted = Nothing).Select(Function(a) a.ID).ToArray

                Return Ids
            End Using
        End Function
        'Gebruikt in DE XTRANET Data Supplier HttpQueryReservationsAsync
        Public Function GetArrangementsWithDifferentGuid(ArrangementGuids As Guid()) As List(Of Arrangement)
            ' A missing or empty list becomes one new random Guid, which matches no item, so every
            ' cached arrangement is returned.
            If ArrangementGuids Is Nothing OrElse ArrangementGuids.Length = 0 Then
                ArrangementGuids = {Guid.NewGuid}
            End If

            ' Copied into nullable Guids so that Contains can take the nullable Guid property.
            Dim GuidList As List(Of Guid?) = New List(Of Guid?)
            For Each Guid In ArrangementGuids
                GuidList.Add(Guid)
            Next

            ' With list {A}, items with Guid A are dropped, while items with another Guid or no
            ' Guid are kept.
            Return FetchAll().Where(Function(mvrItem) (Not (GuidList.Contains(mvrItem.Guid)) Or Not (mvrItem.Guid.HasValue))).ToList
        End Function
        Public Function FetchAllExcept(id As Long) As List(Of Arrangement)
            Return FetchAll().Where(Function(mvrItem) mvrItem.ID <> id).ToList
        End Function
        Public Function FetchAll() As BindingList(Of Arrangement)
            ' The unlocked fast path serves later calls. The second check inside the lock makes
            ' concurrent first calls load only once.
            If varCache IsNot Nothing Then Return varCache
            SyncLock varLock
                If varCache Is Nothing Then
                    Using uow = New UnitOfWork(DatabaseController.ConnectionStringEF)
                        Dim query = uow.Arrangement.IncludeOptimizedByPath("ArrangementAccommodaties").IncludeOptimizedByPath("ArrangementExtraKosten").IncludeOptimizedByPath("ArrangementLand")
                        Dim items = query.Where(Function(a) a.IsDeleted = Nothing).OrderBy(Function(a) a.Naam).Select(Function(a) a).ToList
                        ' Callers receive this shared list itself, so any change they make is seen
                        ' by every reader.
                        varCache = New BindingList(Of Arrangement)(items)
                    End Using
                End If
            End SyncLock
            Return varCache
        End Function

        Public Overrides Function GetObservableObject() As List(Of Arrangement)
            ' Observers get a copy, so changing it leaves the cache alone.
            Return FetchAll.ToList
        End Function
        Public Overloads Sub Notify()
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, "Notify()", ""))
        End Sub
        Public Overloads Sub Notify(item As Arrangement, action As CrudActie)
            ' Nothing with None clears the cache, and the notification below reloads it through
            ' FetchAll.
            If item Is Nothing AndAlso action = CrudActie.None Then
                varCache = Nothing
            ElseIf varCache IsNot Nothing Then
                Dim updated As Boolean = False
                For i = 0 To varCache.Count - 1
                    If varCache(i).ID = item.ID Then
                        If action = CrudActie.Update Then
                            ' Changing the list inside the loop works because Exit For follows at
                            ' once.
                            varCache(i) = item
                        ElseIf action = CrudActie.Delete Then
                            varCache.RemoveAt(i)
                        End If
                        updated = True
                        Exit For
                    End If
                Next
                ' An unmatched item is appended at the end, outside name order until a reload.
                ' Deleting an unknown id changes nothing.
                If Not updated AndAlso action <> CrudActie.Delete Then
                    varCache.Add(item)
                End If
            End If


            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, "Lijst Arrangements bijgewerkt", ""))
        End Sub

    End Class

End Namespace
