' Stores, lists and deletes file attachments, each linked to a business object by a BusinessType
' and a numeric BusinessId. Every method opens its own UnitOfWork on the EF connection string and
' disposes it before returning, so calls share no tracked state. Adds and deletes reach the
' database only through CommitAsync.
Imports Garrofen.Data.Repositories
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports System.Data.Entity

Namespace Controllers
Public Class BijlagenController
    Public Function GetBijlageByID(id As Integer) As Bijlage
        Dim b As Bijlage
        Using uow = New UnitOfWork(DatabaseController.ConnectionStringEF)
            b = uow.Bijlage.FindById(id)
        End Using
        Return b
    End Function

    Public Async Function GetBijlagen(businessType As BusinessType, ByVal id As Integer) As Task(Of List(Of Bijlage))
        Using uow = New UnitOfWork(DatabaseController.ConnectionStringEF)
            ' The projection leaves out Bestand, so listing never loads the file bytes. The
            ' Bijlage objects built below carry metadata only, with Bestand left at its default.
            Dim qResults = Await uow.Bijlage.FindAll().
                Where(Function(b) b.BusinessType = businessType AndAlso b.BusinessId = id).
                Select(Function(b) New With {b.ID, b.Naam, b.Datum, b.BusinessType, b.BusinessId}).ToListAsync()

            Dim pResult As New List(Of Bijlage)
            For Each row In qResults
                pResult.Add(New Bijlage With {
                            .ID = row.ID,
                            .BusinessId = row.BusinessId,
                            .BusinessType = row.BusinessType,
                            .Datum = row.Datum,
                            .Naam = row.Naam
                            })
            Next
            Return pResult
        End Using
    End Function

    Public Async Function RemoveBijlage(id As Integer) As Task
        Using uow = New UnitOfWork(DatabaseController.ConnectionStringEF)
            ' For an unknown id, SingleOrDefaultAsync yields Nothing. Nothing is then deleted, and
            ' the commit runs with no pending change.
            Dim bijlage = Await uow.Bijlage.FindAll.Where(Function(b) b.ID = id).SingleOrDefaultAsync
            If Not bijlage Is Nothing Then
                uow.Bijlage.Delete(bijlage)
            End If
            Await uow.CommitAsync()
        End Using
    End Function

    Public Async Function RemoveBijlagenForObject(businessType As BusinessType, id As Integer) As Task
        Using uow = New UnitOfWork(DatabaseController.ConnectionStringEF)
            ' Full entities, file bytes included, are loaded here because Delete is handed the
            ' loaded instances. When nothing matches, the loop is skipped and the commit changes
            ' nothing.
            Dim res = Await uow.Bijlage.FindAll.Where(Function(b) b.BusinessType = businessType AndAlso b.BusinessId = id).ToListAsync()
            For Each b In res
                uow.Bijlage.Delete(b)
            Next
            Await uow.CommitAsync()
        End Using
    End Function

    ''' <summary>
    ''' The id parameter becomes the BusinessId of the owning object, not the attachment's own ID.
    ''' </summary>
    Public Async Function AddBijlage(bijlage As Byte(), naam As String, datum As Date, businessType As BusinessType, id As Integer) As Task
        Using uow = New UnitOfWork(DatabaseController.ConnectionStringEF)
            uow.Bijlage.Add(New Bijlage With {
                .Bestand = bijlage,
                .BusinessId = id,
                .BusinessType = businessType,
                .Naam = naam,
                .Datum = datum
            })
            Await uow.CommitAsync
        End Using
    End Function
End Class
End Namespace
