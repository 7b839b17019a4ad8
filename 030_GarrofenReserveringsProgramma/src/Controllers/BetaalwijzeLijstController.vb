' Keeps a process-wide, lazily loaded cache of payment methods that are not soft-deleted, and
' notifies list views when it changes. FetchAll fills the shared BindingList once, using
' double-checked locking on the shared lock. The detail controller then patches the cache through
' Notify(item, action) rather than reloading it. Observers get a fresh List copy from
' GetObservableObject on every notification.
Imports System.ComponentModel
Imports Garrofen.Data

Namespace Controllers
    Public Class BetaalwijzeLijstController
        Inherits Observable(Of System.Collections.Generic.List(Of Garrofen.Data.Models.Betaalwijze),
                ViewUpdateArgs)

#Region "Singleton implementation"
        ''' <summary>
        ''' The cache and the lock are Shared, so they outlive the instance. Reset drops only the
        ''' instance, and the cached list stays loaded.
        ''' </summary>
        Private Shared varController As BetaalwijzeLijstController
        Private Shared varCache As System.ComponentModel.BindingList(Of Garrofen.Data.Models.Betaalwijze)
        Private Shared varLock As New Object()

        Private Sub New()
            ' Constructors daarbuiten gaan het singleton patroon tegen.
        End Sub

        Public Shared Sub Reset()
            varController = Nothing
        End Sub

#End Region

#Region "Properties"
        ''' <summary>
        ''' The lock guards lazy creation, so concurrent callers share one instance.
        ''' </summary>
        Public Shared Function InstanceGet() As BetaalwijzeLijstController
            SyncLock varLock
                If BetaalwijzeLijstController.varController Is Nothing Then
                    BetaalwijzeLijstController.varController = New BetaalwijzeLijstController
                End If
                Return BetaalwijzeLijstController.varController
            End SyncLock
        End Function

        Public Function FindByGrootboek(grootboek As Integer) As Integer?
            ' The IsDeleted test also covers entries added later through Notify. A method without a
            ' ledger account never matches; no match returns Nothing through ?.
            Return FetchAll().Where(Function(g) g.Grootboekrekening.HasValue AndAlso g.Grootboekrekening.Value = grootboek AndAlso g.IsDeleted Is Nothing).Select(Function(g) g).FirstOrDefault?.ID
        End Function

        ''' <summary>
        ''' Looks only in the cache, so it returns Nothing for IDs that are not loaded or that were
        ''' soft-deleted when the cache was filled.
        ''' </summary>
        Function GetById(id As Integer) As Data.Models.Betaalwijze
            Return FetchAll().Where(Function(a) a.ID = id).FirstOrDefault
        End Function


        ''' <summary>
        ''' The first check skips the lock once the cache is loaded. The second check, inside the
        ''' lock, stops two threads from both querying the database.
        ''' </summary>
        Public Function FetchAll() As System.ComponentModel.BindingList(Of Data.Models.Betaalwijze)
            If varCache IsNot Nothing Then Return varCache
            SyncLock varLock
                If varCache Is Nothing Then
                    Using unitOfWork As New Garrofen.Data.UnitOfWork(
                        Garrofen.ReserveringsProgramma.Controllers.DatabaseController.ConnectionStringEF)
                        varCache = New System.ComponentModel.BindingList(Of Data.Models.Betaalwijze)(
                            (From a In unitOfWork.Betaalwijze.AsNoTracking Where a.IsDeleted Is Nothing Select a).ToList)

                    End Using
                End If
            End SyncLock
            Return varCache
        End Function

        ''' <summary>
        ''' Updates the cache in place by ID. Update replaces the matching entry and Delete removes
        ''' it. A matching entry with any other action is left as it is. When no entry matches, the
        ''' item is added unless the action is Delete. Nothing with CrudActie.None clears the cache
        ''' so that the next FetchAll reloads it.
        ''' </summary>
        Public Overloads Sub Notify(item As Data.Models.Betaalwijze, action As CrudActie)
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
        ''' ToList makes a new List on every call, so observers get a snapshot that later cache
        ''' changes do not alter.
        ''' </summary>
        Public Overrides Function GetObservableObject() As System.Collections.Generic.List(Of _
                Data.Models.Betaalwijze)
            Return FetchAll().ToList
        End Function

        Public Overloads Sub Notify()
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, "Notify()", ""))
        End Sub

#End Region

    End Class

End Namespace
