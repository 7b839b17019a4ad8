Imports System.Data.Entity
Imports System.ComponentModel
Imports System.Linq.Expressions
Imports Garrofen.Data
Imports Garrofen.Data.Models
Namespace Controllers
Public Class TaakDefinitieLijstController
    Inherits Observable(Of List(Of TaakDefinitie), ViewUpdateArgs)

#Region "Singleton"
    Private Shared varController As TaakDefinitieLijstController = Nothing
    Private Shared varCache As BindingList(Of TaakDefinitie) = Nothing
    Private Shared varLock As New Object

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Reset the reference to the TaakDefinitieLijstController for the garbage collector
    ''' </summary>
    Public Shared Sub Reset()
        ' Only the controller is dropped. The shared cache stays loaded for the next instance.
        TaakDefinitieLijstController.varController = Nothing
    End Sub

    ''' <summary>
    ''' Returns an instance of TaakDefinitieLijstController
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function InstanceGet() As TaakDefinitieLijstController
        SyncLock varLock
            If varController Is Nothing Then
                varController = New TaakDefinitieLijstController()
            End If
        End SyncLock
        Return varController
    End Function

#End Region

#Region "Get Item"
    ''' <summary>
    ''' Get an TaakDefinitie object from the database and put it in the cache
    ''' </summary>
    ''' <param name="id"></param>
    ''' <returns></returns>
    Public Function GetById(ByVal id As Integer) As TaakDefinitie

        ' Returns Nothing when no cached item has this id.
        Return FetchAll().Where(Function(a) a.ID = id).FirstOrDefault
    End Function

#End Region

#Region "Fetch Data"

    ''' <summary>
    ''' Returns all TaakDefinities from the database (or from the cache if they have already been loaded)
    ''' </summary>
    Public Function FetchAll() As BindingList(Of TaakDefinitie)
        ' The unlocked check skips the lock once the cache is loaded. The second check inside the
        ' lock stops two threads from both loading it.
        If varCache IsNot Nothing Then
            Return varCache
        End If
        SyncLock varLock
            If varCache IsNot Nothing Then
                Return varCache
            End If
            Using UnitOfWork As New UnitOfWork(DatabaseController.ConnectionStringEF)
                ' AsNoTracking returns detached entities, which stay usable after the unit of work
                ' is disposed.
                varCache = New BindingList(Of TaakDefinitie)(UnitOfWork.TaakDefinitie.AsNoTracking().Where(Function(a) a.IsDeleted = Nothing).Select(Function(a) a).ToList)
            End Using
        End SyncLock
        Return varCache
    End Function

#End Region

#Region "Notify Observers"

    Public Overrides Property DisableNotify As Boolean
        Get
            Return MyBase.DisableNotify
        End Get
        Set(value As Boolean)
            MyBase.DisableNotify = value
            ' While notifications are disabled, the BindingList raises no change events, so bound
            ' views miss the individual cache edits.
            varCache.RaiseListChangedEvents = Not value
        End Set
    End Property

    ''' <summary>
    ''' Notify the list updates of the task definition list 
    ''' </summary>
    ''' <param name="item"></param>
    ''' <param name="action"></param>
    Public Overloads Sub Notify(ByVal item As TaakDefinitie, ByVal action As CrudActie)
        ' A Nothing item with action None clears the cache, so the next FetchAll reloads it from
        ' the database.
        If item Is Nothing AndAlso action = CrudActie.None Then
            'Refresh list
            varCache = Nothing
        Else
            'Update cache
            Dim foundInCache As Boolean = False
            ' Exit For is required: the loop bound is fixed at the start, so going on after
            ' RemoveAt would index past the shortened list.
            For i = 0 To varCache.Count - 1
                If varCache(i).ID = item.ID Then
                    If action = CrudActie.Update Then
                        varCache(i) = item
                    ElseIf action = CrudActie.Delete Then
                        varCache.RemoveAt(i)
                    End If
                    foundInCache = True
                    Exit For
                End If
            Next
            ' An item not yet cached is added for any action except Delete. Deleting an uncached
            ' item changes nothing.
            If Not foundInCache AndAlso Not action = CrudActie.Delete Then
                varCache.Add(item)
            End If
        End If

        ' Inform the observers
        If Not DisableNotify Then
            Notify(GetObservableObject(), New ViewUpdateArgs(False, CrudActie.None, "Lijst accommodaties bijgewerkt", ""))
        End If

    End Sub

    ''' <summary>
    ''' Observer interface implementation
    ''' </summary>
    ''' <returns></returns>
    Public Overrides Function GetObservableObject() As List(Of TaakDefinitie)
        ' ToList gives observers a new list, so they cannot add to or remove from the cache.
        Return FetchAll.ToList
    End Function
    ''' <summary>
    ''' Notify the views that something has been updated
    ''' </summary>
    Public Overloads Sub Notify()
        Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, "Notify()", ""))
    End Sub

    ''' <summary>
    ''' This queries the database directly and ignores the cache.
    ''' </summary>
    Public Shared Function GetTaakDefinitieIds() As Integer()
        Using unitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
            Return unitOfWork.TaakDefinitie.FindAll.Where(Function(a) a.IsDeleted = Nothing).Select(Function(a) a.ID).ToArray
        End Using
    End Function

    Public Shared Function GetTaakLijsten() As String()
        Using unitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
            Return unitOfWork.TaakDefinitie.FindAll.Where(Function(a) a.IsDeleted = Nothing AndAlso a.TaakSoort = TaakSoort.BerichtOpTaaklijst).Select(Function(a) a.TaakDoelWaarde).Distinct.ToArray
        End Using
    End Function

#End Region

End Class
End Namespace
