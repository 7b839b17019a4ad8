' Static query helpers that read reservations from the database for list, status and download
' screens. Each call opens its own UnitOfWork, materializes the result with ToList or ToArray
' inside the Using block, and disposes the context before returning, so callers receive plain
' in-memory collections. The three GetByStatus overloads differ in what they load: a fully
' included object graph for a date range, untracked rows passed through FillKlant, or a flattened
' download list merged from two sources.
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Model
Imports Garrofen.Data
Imports Garrofen.Gateways.Interfaces
Imports Garrofen.Shared
Imports Garrofen.Business.Interfaces
Imports Garrofen.Models.Interfaces
Imports Garrofen.Models
Imports Garrofen.Data.Interfaces
Imports System.Data.Entity
Imports DevExpress.XtraCharts
Imports Z.EntityFramework.Plus

Namespace Controllers
Partial Public NotInheritable Class ReserveringLijstController
    Inherits Observable(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

    ''' <summary>
    ''' Both ends compare calendar days only, so the range is inclusive. For example, vanaf 3 May
    ''' 15:00 and totEnMet 5 May 08:00 match arrivals at any time on 3, 4 or 5 May. The optimized
    ''' include paths load lines with costs, accommodation and promotion, payments, travellers, and
    ''' language and country for both the customer and the invoice customer in the same call.
    ''' </summary>
    Public Shared Function GetByStatus(reserveringStatus As ReserveringStatus, vanaf As DateTime, totEnMet As DateTime) As List(Of Reservering)
        Using vUnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
            Return vUnitOfWork.Reservering _
                .IncludeOptimizedByPath("ReserveringRegel.ExtraKosten1") _
                .IncludeOptimizedByPath("ReserveringRegel.Accommodatie1") _
                .IncludeOptimizedByPath("ReserveringRegel.Actie") _
                .IncludeOptimizedByPath("Betaling") _
                .IncludeOptimizedByPath("ReserveringReiziger") _
                .IncludeOptimizedByPath("Klant.Taal1") _
                .IncludeOptimizedByPath("FactuurKlant.Taal1") _
                .IncludeOptimizedByPath("Klant.Land1") _
                .IncludeOptimizedByPath("FactuurKlant.Land1") _
                .Where(Function(r) r.Status = reserveringStatus And
                    DbFunctions.TruncateTime(r.Aankomstdatum) >= vanaf.Date And
                    DbFunctions.TruncateTime(r.Aankomstdatum) <= totEnMet.Date And
                    r.IsDeleted = Nothing) _
                .Select(Function(r) r) _
                .ToList
        End Using
    End Function

    Public Shared Function GetByStatus(reserveringStatus As ReserveringStatus) As List(Of Reservering)
        Using vUnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
            ' The rows are loaded without tracking. FillKlant receives the still-open unit of
            ' work, so it runs before the Using block disposes the context.
            Return FillKlant(
                vUnitOfWork.Reservering _
                    .AsNoTracking _
                    .Where(Function(r) r.Status = reserveringStatus And
                        r.IsDeleted = Nothing) _
                    .Select(Function(r) r) _
                    .ToList,
                vUnitOfWork
            )
        End Using
    End Function

    Public Shared Function GetByStatus(reserveringStatussen As Integer()) As List(Of ReserveringDownloadItem)
        Dim vResult = New List(Of ReserveringDownloadItem)

        Using vUnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)

            ' The first source is the grouped view, filtered by status and by arrival after
            ' LastDate. These rows keep their stored status and their accommodation names.
            vResult.AddRange(
                vUnitOfWork.ReserveringenGroupedView _
                    .AsNoTracking _
                    .Where(Function(r) reserveringStatussen.Contains(r.Status) And
                        r.Aankomstdatum > LastDate) _
                    .Select(Function(r) New ReserveringDownloadItem With {
                            .Id = r.ID,
                            .Contactpersoon = r.Contactpersoon,
                            .Status = r.Status,
                            .Aankomstdatum = r.Aankomstdatum,
                            .Vertrekdatum = r.Vertrekdatum,
                            .Accommodaties = r.AccommodatieNamen
                        }) _
                    .ToList
            )

            ' The IDs already taken from the view are passed to the second query, so a reservation
            ' present in both sources appears only once.
            Dim cpsgIds = vResult.Select(Function(r) r.Id).ToList

            ' The second source is the reservation table, limited to reservations arriving after
            ' the current time that are not in the view result. Every row from this query is given
            ' Status 6 and an empty Accommodaties, whatever its stored status is.
            vResult.AddRange(
                vUnitOfWork.Reservering _
                    .AsNoTracking _
                    .Where(Function(r) reserveringStatussen.Contains(r.Status) And
                        r.Aankomstdatum > Date.Now And
                        r.IsDeleted = Nothing And
                        Not cpsgIds.Contains(r.ID)) _
                    .Select(Function(r) New ReserveringDownloadItem With {
                           .Id = r.ID,
                           .Contactpersoon = r.Contactpersoon,
                           .Status = 6,
                           .Aankomstdatum = r.Aankomstdatum,
                           .Vertrekdatum = r.Vertrekdatum,
                           .Accommodaties = ""
                       }) _
                    .ToList
            )

        End Using

        ' View rows come first in the list, followed by table rows.
        Return vResult
    End Function

    ''' <summary>
    ''' Returns the IDs of all reservations whose IsDeleted is Nothing, in the order the query
    ''' yields them.
    ''' </summary>
    Public Shared Function GetReserveringIds() As Integer()
        Using vUnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
            Return vUnitOfWork.Reservering _
                .FindAll _
                .Where(Function(r) r.IsDeleted = Nothing) _
                .Select(Function(r) r.ID) _
                .ToArray
        End Using
    End Function

    ''' <summary>
    ''' Returns the GUIDs of the reservations whose IsDeleted is Nothing, read through the nullable
    ''' GUID's Value.
    ''' </summary>
    Public Shared Function GetAllReserveringGuids() As List(Of Guid)
        Using vUnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
            Return vUnitOfWork.Reservering _
                .FindAll _
                .Where(Function(r) r.IsDeleted = Nothing) _
                .Select(Function(r) r.GUID.Value) _
                .ToList
        End Using
    End Function

End Class
End Namespace
