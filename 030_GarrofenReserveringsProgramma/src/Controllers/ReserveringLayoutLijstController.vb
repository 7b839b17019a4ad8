' Keeps one shared, name-sorted list of reservation layouts that are not marked deleted, read
' lazily from the database and then kept current in memory. Callers reach the single controller
' through InstanceGet. FetchAll fills the shared BindingList once under a lock. The Notify
' overloads patch that list after create, update or delete actions and then push a fresh copy to
' observers. The two shared ID queries skip the cache and read the database on every call.
Imports System.ComponentModel
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data
Imports Garrofen.Data.Models

Namespace Controllers
    ''' <summary>
    ''' Light list entry copied from a ReserveringLayout, holding only the fields the list needs.
    ''' </summary>
    Public Class ReserveringLayoutLijstItem
        Implements IBusinessEntity

        Public Property Naam As String
        Public Property CancelReasons As String
        Public Property ID As Integer Implements IBusinessEntity.ID
        Public Property LayoutType As LayoutType

        ''' <summary>
        ''' Whenever the item is turned into text, as in a bound list, it shows its name.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Naam
        End Function

    End Class

    Partial Public Class ReserveringLayoutLijstController
        Inherits Observable(Of List(Of ReserveringLayoutLijstItem), ViewUpdateArgs)

        Private Sub New()
        End Sub

        Private Shared varController As ReserveringLayoutLijstController
        Private Shared varCache As BindingList(Of ReserveringLayoutLijstItem)

        Private Shared varLock As New Object

        ''' <summary>
        ''' Only drops the instance; the shared cache is kept and is reused by the next instance.
        ''' </summary>
        Public Shared Sub Reset()
            varController = Nothing
        End Sub

        ''' <summary>
        ''' Creates the controller on the first call under the shared lock, so concurrent first
        ''' calls get the same instance.
        ''' </summary>
        Public Shared Function InstanceGet() As ReserveringLayoutLijstController

            Dim lock = varLock
            SyncLock lock
                If varController Is Nothing Then
                    varController = New ReserveringLayoutLijstController
                End If
            End SyncLock
            Return varController

        End Function

        ''' <summary>
        ''' Searches the cached list, loading it first if needed; returns Nothing when no entry has
        ''' that ID.
        ''' </summary>
        Public Function GetById(ByVal id As Integer) As ReserveringLayoutLijstItem
            Return FetchAll.Where(Function(b) b.ID = id).FirstOrDefault

        End Function

        ''' <summary>
        ''' Copies the entity's fields into a list item, converting the layout type with CType, and
        ''' passes it to the item overload.
        ''' </summary>
        Public Overloads Sub Notify(item As ReserveringLayout, ByVal action As CrudActie)
            Notify(New ReserveringLayoutLijstItem With {.ID = item.ID, .Naam = item.Naam, .CancelReasons = item.CancellationReasons, .LayoutType = CType(item.LayoutType, LayoutType)}, action)
        End Sub

        Public Overloads Sub Notify(ByVal item As ReserveringLayoutLijstItem, ByVal action As CrudActie)
            ' A Nothing item with action None clears the cache, so the next FetchAll reloads from
            ' the database.
            If item Is Nothing AndAlso action = CrudActie.None Then
                varCache = Nothing
            Else
                Dim Found = False
                ' Example: with cached IDs 3 and 7, a Delete of ID 7 removes index 1. An Update of
                ' unknown ID 9 appends it at the end, outside name order. A match with any other
                ' action leaves the list unchanged.
                For Index = 0 To varCache.Count - 1
                    If varCache(Index).ID = item.ID Then
                        If action = CrudActie.Update Then
                            varCache(Index) = item
                        ElseIf action = CrudActie.Delete Then
                            varCache.RemoveAt(Index)
                        End If
                        Found = True
                        Exit For
                    End If
                Next Index
                If Not Found AndAlso action <> CrudActie.Delete Then
                    varCache.Add(item)
                End If
            End If
            ' Observers get a copy built through FetchAll, which reloads the list if the cache was
            ' just cleared.
            Notify(GetObservableObject(), New ViewUpdateArgs(False, CrudActie.None, "Lijst accommodaties bijgewerkt", ""))
        End Sub

        ''' <summary>
        ''' The layouts that are not deleted, by name, read once into the shared cache.
        ''' </summary>
        Public Function FetchAll() As BindingList(Of ReserveringLayoutLijstItem)
            SyncLock varLock
                If varCache Is Nothing Then
                    Using unit As New UnitOfWork(DatabaseController.ConnectionStringEF)
                        ' ToList runs the query first, so the projection into list items happens
                        ' in memory.
                        varCache = New BindingList(Of ReserveringLayoutLijstItem)(unit.ReserveringLayout.FindAll().Where(Function(a) a.IsDeleted Is Nothing).OrderBy(Function(a) a.Naam).ToList().
                            Select(Function(l) New ReserveringLayoutLijstItem With {.ID = l.ID, .Naam = l.Naam, .CancelReasons = l.CancellationReasons, .LayoutType = CType(l.LayoutType, LayoutType)}).ToList())
                    End Using
                End If
            End SyncLock
            Return varCache
        End Function

        Public Overrides Function GetObservableObject() As System.Collections.Generic.List(Of ReserveringLayoutLijstItem)
            Return FetchAll.ToList
        End Function

        Public Overloads Sub Notify()
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, "Notify()", ""))
        End Sub

        ''' <summary>
        ''' Not cached and not ordered; each call opens its own unit of work.
        ''' </summary>
        Public Shared Function GetReserveringLayoutIds() As Integer()

            Using unit As New UnitOfWork(DatabaseController.ConnectionStringEF)
                Return unit.ReserveringLayout.FindAll().Where(Function(a) a.IsDeleted Is Nothing).Select(Function(a) a.ID).ToArray
            End Using

        End Function

        ''' <summary>
        ''' Uses the same not-deleted filter as the ID list, narrowed further to the given layout
        ''' type.
        ''' </summary>
        Public Shared Function GetReserveringLayoutIdsByType(ByVal type As LayoutType) As Integer()

            Using unit As New UnitOfWork(DatabaseController.ConnectionStringEF)
                Return unit.ReserveringLayout.FindAll().Where(Function(a) a.IsDeleted Is Nothing AndAlso a.LayoutType = type).Select(Function(a) a.ID).ToArray
            End Using

        End Function


    End Class
End Namespace
