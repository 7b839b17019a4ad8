' Sets one accommodation's header colour and saves it, creating and disposing its own unit of work
' when the caller passes none, then notifies the accommodation list of the update.
Imports System.Data.Entity
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Business.Mappers
Imports Garrofen.Controllers
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Gateways

Namespace Controllers
Partial Public Class AccommodatieBeheerController
    Inherits Observable(Of Accommodatie, ViewUpdateArgs)
    Implements IDisposable

    Public Shared Async Function UpdateColorHeaderAsync(id As Integer, color As Integer?, unitOfWork As IUnitOfWork) As Task

        Dim isOwnUnitOfWork As Boolean = False

        ' Only a unit of work created here is disposed in Finally; a caller-supplied one stays
        ' open for the caller.
        If unitOfWork Is Nothing Then
            unitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
            isOwnUnitOfWork = True
        End If

        Try

            Dim accommodatie = Await unitOfWork.Accommodatie.FindWhere(Function(a) a.ID = id).SingleOrDefaultAsync()

            accommodatie.ColorHeader = color

            unitOfWork.Accommodatie.Update(accommodatie)

            Await unitOfWork.CommitAsync()

            ' Runs only after the commit completed and only when a connection string is set,
            ' passing the record reloaded by id.
            If Not String.IsNullOrWhiteSpace(DatabaseController.ConnectionString) Then AccommodatieLijstController.InstanceGet.Notify(GetAccommodatie(id), CrudActie.Update)

        Catch ex As Exception

        Finally

            If isOwnUnitOfWork Then
                unitOfWork.Dispose()
            End If

        End Try

    End Function
End Class

End Namespace
