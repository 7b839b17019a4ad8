' Keeps one shared observable over the full list of countries (Land) and offers static lookups of
' single countries. Each query opens its own UnitOfWork from DatabaseController.ConnectionStringEF
' and disposes it before returning. The one exception is FindByiD when the caller passes a unit of
' work. Notify reloads the whole list through GetObservableObject and pushes it to observers as a
' non-CRUD update.
Imports System.Data.Entity
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Z.EntityFramework.Plus

Namespace Controllers
    Public Class LandLijstController
        Inherits Observable(Of List(Of Land), ViewUpdateArgs)

        Private Shared varController As LandLijstController
        Private Shared varLock As New Object
        Private Sub New()

        End Sub 'New
        ''' <summary>
        ''' Lazily creates the single shared instance; the lock makes concurrent first callers end
        ''' up with the same object.
        ''' </summary>
        Public Shared Function InstanceGet() As LandLijstController
            SyncLock varLock
                If varController Is Nothing Then
                    varController = New LandLijstController
                End If
            End SyncLock
            Return varController
        End Function
        Public Shared Function FindByiD(id As Integer, Optional ByVal unitOfWork As IUnitOfWork = Nothing) As Land
            ' With a caller's unit of work the query is untracked and uses First, so a missing id
            ' throws; the other branch uses FirstOrDefault and returns Nothing instead.
            If unitOfWork IsNot Nothing Then
                Dim GeziendeLand = (From a In unitOfWork.Land.AsNoTracking.Include(Function(l) l.LandOmschrijving) Where a.ID = id Select a).First
                Return GeziendeLand
            Else
                Dim GeziendeLand As Land
                Using unitOfWork2 As New UnitOfWork(DatabaseController.ConnectionStringEF)
                    ' LandOmschrijving is loaded in the same query, so it is already filled in on
                    ' the country returned after the unit of work is disposed.
                    GeziendeLand = (From l In unitOfWork2.Land.IncludeOptimizedByPath("LandOmschrijving") Where l.ID = id).FirstOrDefault()
                End Using
                Return GeziendeLand
            End If
        End Function
        Public Shared Function FindByNaam(ByVal naam As String) As Land
            Dim Land As Land
            Using unitOfWork As New UnitOfWork(DatabaseController.ConnectionStringEF)
                ' Substring match on the name, first hit wins, Nothing if none; for example "Ned"
                ' would match "Nederland".
                Land = (From l In unitOfWork.Land.FindAll() Where l.Landnaam.Contains(naam)).FirstOrDefault()
            End Using
            Return Land
        End Function 'FindByNaam
        Public Function FetchAll() As List(Of Land)
            Dim Landen As List(Of Land)
            Using unitOfWork As New UnitOfWork(DatabaseController.ConnectionStringEF)
                Landen = (From l In unitOfWork.Land.IncludeOptimizedByPath("LandOmschrijving") Select l).ToList()
            End Using
            Return Landen
        End Function
        Public Overrides Function GetObservableObject() As List(Of Land)
            Return FetchAll()
        End Function 'GetObservableObject
        Public Overloads Sub Notify()
            Notify(Me.GetObservableObject(), New ViewUpdateArgs(False, CrudActie.None, "Notify()", ""))
        End Sub
    End Class
End Namespace
