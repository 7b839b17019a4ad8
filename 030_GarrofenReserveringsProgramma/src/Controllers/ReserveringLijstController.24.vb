' Loads a single reservation by ID, optionally with one related navigation path eager-loaded, and
' turns accommodation blockings into availability entries. The three-argument fetch runs inside a
' unit of work supplied by the caller. The two-argument overload opens its own unit of work from
' the EF connection string and disposes it once the awaited query returns. Blockings are appended
' to a list the caller owns, using the same entry type as reservations.
Imports System.Data.Entity
Imports Garrofen.Data
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Interfaces
Imports Garrofen.Models
Imports Garrofen.Data.Models
Imports Garrofen.Models.Interfaces

Namespace Controllers
    Partial Public NotInheritable Class ReserveringLijstController
        Inherits Observable(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

#Region "FetchById"

        Public Shared Async Function FetchByIDAsync(reserveringId As Integer, include As String, unitOfWork As IUnitOfWork) As Task(Of Reservering)
            Dim reservering As Reservering

            ' A null, empty or whitespace include skips Include; otherwise the query starts from
            ' FindAll so the path can be applied. Both branches are untracked and yield Nothing
            ' when no reservation has the ID.
            If String.IsNullOrWhiteSpace(include) Then
                reservering = Await unitOfWork.Reservering _
                    .AsNoTracking _
                    .Where(Function(r) r.ID = reserveringId) _
                    .Select(Function(r) r) _
                    .FirstOrDefaultAsync()
            Else
                reservering = Await unitOfWork.Reservering _
                    .FindAll _
                    .Include(include) _
                    .AsNoTracking _
                    .Where(Function(r) r.ID = reserveringId) _
                    .Select(Function(r) r) _
                    .FirstOrDefaultAsync()
            End If

            Return reservering
        End Function

        Public Shared Async Function FetchByIDAsync(reserveringId As Integer, include As String) As Task(Of Reservering)
            Using unitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
                Return Await FetchByIDAsync(reserveringId, include, unitOfWork)
            End Using
        End Function
#End Region

#Region "Helper"

        ''' <summary>
        ''' Changes reserveringen in place. Only blockings whose accommodation appears in
        ''' accommodatie are loaded.
        ''' </summary>
        Private Shared Async Function AddBlokkeringenAsync(unitOfWork As IUnitOfWork, reserveringen As List(Of BeschikbaarheidReservering), accommodatie As List(Of Integer)) As Task
            Dim blokkades = Await unitOfWork.AccommodatieBlokkering _
                    .FindWhere(Function(a) accommodatie.Contains(a.Accommodatie)) _
                    .Select(Function(a) New With {a.Vanaf, a.MetTijd, a.TotEnMet, a.Accommodatie}) _
                    .ToListAsync()

            For Each blokkade In blokkades
                ' With MetTijd set, Vanaf and TotEnMet become arrival and departure unchanged.
                If blokkade.MetTijd Then
                    Dim r = New BeschikbaarheidReservering With {.Aankomst = blokkade.Vanaf, .Vertrek = blokkade.TotEnMet}
                    r.Accommodatie = blokkade.Accommodatie
                    reserveringen.Add(r)
                Else
                    ' Without a time, TotEnMet counts as a whole blocked day, so departure moves
                    ' one day later: a blocking through day 12 departs on day 13.
                    Dim r = New BeschikbaarheidReservering With {.Aankomst = blokkade.Vanaf, .Vertrek = blokkade.TotEnMet.AddDays(1)}
                    r.Accommodatie = blokkade.Accommodatie
                    reserveringen.Add(r)
                End If
            Next
        End Function

#End Region

    End Class
End Namespace
