' Keeps one shared observable over all languages (Taal) and offers static lookups of single
' languages. Each lookup opens its own UnitOfWork and disposes it before returning. Reset discards
' the shared instance, so the next InstanceGet creates a new one. Notify reloads the list through
' GetObservableObject and sends it as a non-CRUD update.
Imports Garrofen.Data
Imports Garrofen.Data.Models

Namespace Controllers
    Public Class TaalLijstController
        Inherits Observable(Of List(Of Taal), ViewUpdateArgs)

        Private Shared varController As TaalLijstController
        Private Shared varLock As New Object
        Private Sub New()

        End Sub 'New
        ''' <summary>
        ''' Clears the shared instance so the next InstanceGet constructs a fresh controller.
        ''' </summary>
        Public Shared Sub Reset()
            varController = Nothing
        End Sub 'Reset
        Public Shared Function InstanceGet() As TaalLijstController
            SyncLock varLock
                If varController Is Nothing Then
                    varController = New TaalLijstController
                End If
            End SyncLock
            Return varController
        End Function
        Public Shared Function FindById(ByVal id As Integer) As Taal
            Dim Taal As Taal
            Using unitOfWork As New UnitOfWork(DatabaseController.ConnectionStringEF)
                ' Untracked read; returns Nothing when no language has that id.
                Taal = (From l In unitOfWork.Taal.AsNoTracking Where l.ID = id).FirstOrDefault()
            End Using
            Return Taal
        End Function 'FindById
        Public Shared Function FindByNaam(ByVal naam As String) As Taal
            Dim Taal As Taal
            Using unitOfWork As New UnitOfWork(DatabaseController.ConnectionStringEF)
                ' Matches the description first, ignoring case, and falls back to the language
                ' code. For example, "NL" finds a language whose code is "nl" when no description
                ' equals it.
                Taal = (From t In unitOfWork.Taal.FindAll() Where t.Omschrijving.Equals(naam, StringComparison.OrdinalIgnoreCase) Select t).FirstOrDefault()
                If Taal Is Nothing Then
                    Taal = (From t In unitOfWork.Taal.FindAll() Where t.Code.Equals(naam, StringComparison.OrdinalIgnoreCase) Select t).FirstOrDefault()
                End If
            End Using
            Return Taal
        End Function 'FindByNaam
        Public Function FetchAll() As List(Of Taal)
            ' Without a configured database name, an empty list is returned and no unit of work is
            ' opened.
            If String.IsNullOrWhiteSpace(DatabaseController.DatabaseName) Then
                Return New List(Of Taal)
            End If
            Dim Talen As List(Of Taal)
            Using unitOfWork As New UnitOfWork(DatabaseController.ConnectionStringEF)
                Talen = (From t In unitOfWork.Taal.FindAll() Select t).ToList()
            End Using
            Return Talen
        End Function
        Public Overrides Function GetObservableObject() As List(Of Taal)
            Return FetchAll()
        End Function 'GetObservableObject
        Public Overloads Sub Notify()
            Notify(Me.GetObservableObject(), New ViewUpdateArgs(False, CrudActie.None, "Notify()", ""))
        End Sub
    End Class
End Namespace
