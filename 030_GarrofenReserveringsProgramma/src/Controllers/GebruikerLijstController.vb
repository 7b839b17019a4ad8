' Keeps one shared in-memory list of users whose IsDeleted is Nothing, loaded from the database on
' first use and then patched in place through Notify. After each patch, observers receive a fresh
' List copy built from that cache. The instance and the cache are separate shared fields, so Reset
' drops only the instance and the cached list survives.
Imports System.ComponentModel
Imports Garrofen.Data
Imports Garrofen.Data.Models

Namespace Controllers
Public Class GebruikerLijstController
    Inherits Observable(Of List(Of Gebruiker), ViewUpdateArgs)

#Region "Thread Save Singleton"

    Private Shared varController As GebruikerLijstController
    Private Shared varCache As BindingList(Of Gebruiker)
    Private Shared varLock As New Object

    Private Sub New()
    End Sub

    Public Shared Sub Reset()
        varController = Nothing
    End Sub

    Public Shared Function InstanceGet() As GebruikerLijstController
        SyncLock varLock
            If varController Is Nothing Then
                varController = New GebruikerLijstController()
            End If
        End SyncLock
        Return varController
    End Function

#End Region

#Region "Ophalen"

    Public Function FetchAll() As BindingList(Of Gebruiker)
        ' The first check runs without the lock. The second check inside the lock makes sure only
        ' one thread runs the query when several threads find the cache empty.
        If Not varCache Is Nothing Then Return varCache
        SyncLock varLock
            If varCache Is Nothing Then
                Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                    Dim varList = (From g In uow.Gebruiker.FindAll()
                                Where g.IsDeleted Is Nothing
                                Select g).ToList()
                    varCache = New BindingList(Of Gebruiker)(varList.ToList())
                End Using
            End If
        End SyncLock
        Return varCache
    End Function

#End Region

#Region "Notify"

    ''' <summary>
    ''' Wordt aangeroepen via observable klassen.
    ''' </summary>
    ''' <param name="item">Te verwerken item.</param>
    ''' <param name="action">Verwijderen of bewaren.</param>
    Public Overloads Sub Notify(ByVal item As Gebruiker, ByVal action As CrudActie)
        ' A Nothing item paired with CrudActie.None clears the cache, so the next FetchAll reloads
        ' it from the database.
        If item Is Nothing AndAlso action = CrudActie.None Then
            varCache = Nothing
        Else
            Dim varFound As Boolean = False
            ' Entries are matched by ID. Exit For is needed after RemoveAt because removing an
            ' entry shifts the later indices down.
            For i = 0 To varCache.Count - 1
                If varCache(i).ID = item.ID Then
                    If (action = CrudActie.Update) Then
                        varCache(i) = item
                    ElseIf (action = CrudActie.Delete) Then
                        varCache.RemoveAt(i)
                    End If
                    varFound = True
                    Exit For
                End If
            Next
            ' An item whose ID is not in the cache is appended for any action except Delete. With
            ' cached IDs 1 and 2, Notify(item with ID 3, Update) adds it as a third entry.
            If Not varFound AndAlso Not action = CrudActie.Delete Then
                varCache.Add(item)
            End If
        End If
        ' GetObservableObject goes through FetchAll, so after a cache reset the list is reloaded
        ' from the database before observers receive it.
        Notify(GetObservableObject(), New ViewUpdateArgs(False, CrudActie.None, "Lijst accommodaties bijgewerkt", ""))
    End Sub

    Public Overrides Function GetObservableObject() As List(Of Gebruiker)
        Return FetchAll().ToList
    End Function

    Public Overloads Sub Notify()
        Notify(GetObservableObject(), New ViewUpdateArgs(False, CrudActie.None, "Notify()", ""))
    End Sub

#End Region

#Region "Shared functions"

    ''' <summary>
    ''' This reads the database directly and does not use or change the shared cache.
    ''' </summary>
    Public Shared Function GetGebruikerIds() As Integer()
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            Dim varQuery = (From g In uow.Gebruiker.FindAll()
                            Where g.IsDeleted Is Nothing
                            Select g.ID).ToArray()
            Return varQuery
        End Using
    End Function


#End Region

End Class
End Namespace
