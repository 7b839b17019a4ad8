Imports System.Data.Entity
Imports Garrofen.Data
Imports Garrofen.Data.Models

Namespace Controllers
    ''' <summary>
    ''' The task list (012's usrSearchTaken): the tasks not yet carried out, and ticking one off.
    ''' </summary>
    Public Class TaakLijstController

        ''' <summary>
        ''' Tasks not yet carried out, soonest first, each with its definition loaded.
        ''' </summary>
        Public Shared Function GetOpenstaandeTaken() As List(Of Taak)
            Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                Return uow.Taak.AsNoTracking().Include(Function(t) t.TaakDefinitie).Where(Function(t) Not t.Uitgevoerd).OrderBy(Function(t) t.UitvoerDatum).ToList()
            End Using
        End Function

        Public Shared Sub SetTaakUitgevoerd(id As Integer, uitgevoerd As Boolean)
            Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                Dim taak = uow.Taak.FindById(id)
                taak.Uitgevoerd = uitgevoerd
                uow.Taak.Update(taak)
                uow.Commit()
            End Using
        End Sub
    End Class
End Namespace
