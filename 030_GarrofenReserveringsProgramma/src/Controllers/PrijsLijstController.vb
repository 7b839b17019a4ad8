' Keeps one shared, lazily loaded cache of Prijs records that are not soft-deleted, and pushes it
' to observers. FetchAll fills the cache from the database through a UnitOfWork. Notify(item,
' action) then patches the cache for updates, deletes and additions, or drops it when given
' Nothing with CrudActie.None, and sends a new list copy to the observers. The shared ID helpers
' skip the cache and query the database on each call.
Option Strict On
Option Explicit On
Imports System.ComponentModel
Imports Garrofen.Data
Imports Garrofen.Data.Models

Namespace Controllers

    Public Class PrijsLijstController
        Inherits Observable(Of List(Of Prijs), ViewUpdateArgs)

#Region "Singleton object"
        Private Shared varController As PrijsLijstController
        ''' <summary>
        ''' Nothing means not yet loaded; Reset clears only the controller reference, so this cache
        ''' outlives it.
        ''' </summary>
        Private Shared varCache As BindingList(Of Prijs)

        Private Shared ReadOnly varLock As New Object

        Private Sub New()
        End Sub

        Public Shared Sub Reset()
            varController = Nothing
        End Sub

        Public Shared Function InstanceGet() As PrijsLijstController
            SyncLock varLock
                ' The lock makes concurrent first callers share one instance.
                If (varController Is Nothing) Then varController = New PrijsLijstController
            End SyncLock
            Return varController
        End Function
#End Region

        Public Function FetchAll() As BindingList(Of Prijs)
            ' Fast path without locking; the check inside the lock makes sure only one thread
            ' loads from the database.
            If varCache IsNot Nothing Then
                Return varCache
            End If
            SyncLock varLock
                If varCache Is Nothing Then
                    Using varDB = New UnitOfWork(DatabaseController.ConnectionStringEF)
                        ' A record counts as live only while IsDeleted is Nothing.
                        Dim varTempCache = varDB.Prijs.FindAll.Where(Function(g) (g.IsDeleted Is Nothing)).Select(Function(g) g).ToList
                        varCache = New BindingList(Of Prijs)(varTempCache)
                    End Using
                End If
            End SyncLock
            Return varCache
        End Function

        ''' <summary>
        ''' Bijwerken van de eventuele wijzingen en doorsturen van de lijst naar alle observers.
        ''' </summary>
        Public Overloads Sub Notify(ByVal item As Data.Models.Prijs, ByVal action As CrudActie)
            'zorg dat de cache geleegd wordt als gevraagd
            If item Is Nothing AndAlso action = CrudActie.None Then
                ' Dropping the cache makes the next FetchAll, including the one inside
                ' GetObservableObject below, reload it from the database.
                varCache = Nothing
            Else
                'bij- of wegschrijven van gegevens
                Dim varFound As Boolean = False
                ' Matches on ID. With cached IDs 1 and 2, an Update for ID 2 replaces index 1. A
                ' Delete for ID 3 changes nothing, while any other action for ID 3 appends it.
                For varI = 0 To varCache.Count - 1
                    If varCache(varI).ID = item.ID Then
                        If action = CrudActie.Update Then
                            varCache(varI) = item
                        ElseIf action = CrudActie.Delete Then
                            varCache.RemoveAt(varI)
                        End If
                        varFound = True
                        ' Leaving at once also avoids walking past the shifted indices after
                        ' RemoveAt.
                        Exit For
                    End If
                Next
                If Not (varFound) AndAlso Not action = CrudActie.Delete Then
                    varCache.Add(item)
                End If
            End If

            Notify(GetObservableObject(), New ViewUpdateArgs(False, CrudActie.None, "Lijst accommodaties bijgewerkt", ""))
        End Sub

        Public Overrides Function GetObservableObject() As List(Of Prijs)
            ' ToList hands observers a separate List, not the cached BindingList itself.
            Return FetchAll.ToList 'Overerving notify conflict association
        End Function

        Public Overloads Sub Notify()
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, "Notify()", ""))
        End Sub

        ''' <summary>
        ''' Gets the Prijsen IDs for Prijs objects
        ''' </summary>
        Public Shared Function GetPrijsIds() As Integer()
            Dim varIDs As Integer()
            Using varDB = New UnitOfWork(DatabaseController.ConnectionStringEF)
                varIDs = varDB.Prijs.FindAll.Where(Function(g) (g.IsDeleted Is Nothing)).Select(Function(g) g.ID).ToArray
            End Using
            Return varIDs
        End Function

        Public Shared Function GetPrijsIdsFromNow() As Integer()
            Dim varIDs As Integer()
            Using varDB = New UnitOfWork(DatabaseController.ConnectionStringEF)
                Dim now = DateTime.Now
                ' There is no Distinct, so a price with several periods ending at or after now
                ' appears more than once.
                Dim varPrijsPeriodes = varDB.PrijsPeriode.FindAll().Where(Function(g) g.Tot >= now).Select(Function(g) g.PrijsID).ToArray
                varIDs = (varPrijsPeriodes).ToArray
            End Using
            Return varIDs
        End Function

        Friend Function GetPrijsByID(prijs As Integer) As Prijs
            ' Returns Nothing when no cached price has that ID.
            Return FetchAll.Where(Function(p) p.ID = prijs).FirstOrDefault
        End Function
    End Class
End Namespace
