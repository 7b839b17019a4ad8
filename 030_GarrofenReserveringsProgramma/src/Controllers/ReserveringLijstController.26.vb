' Builds one download list from three read-only queries in a single unit of work. It queries the
' grouped view first, then the reservation table twice. Before each later query it collects the
' ids already in the list, so the first source that yields a reservation wins and no id appears
' twice.
Imports System.Data.Entity
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports Garrofen.Dto
Imports Garrofen.Gateways.Interfaces
Imports Garrofen.Models
Imports Garrofen.Models.Interfaces
Imports Garrofen.Shared

Namespace Controllers
Partial Public NotInheritable Class ReserveringLijstController
    Inherits Observable(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

    Public Shared Async Function GetByForDownloads() As Task(Of List(Of ReserveringDownloadItem))
        ' Status codes kept by the first two queries. The first query converts the view's status
        ' to Integer before comparing.
        Dim statuii = New Integer() {5, 7, 6}
        Dim r = New List(Of ReserveringDownloadItem)

        Using uow = New UnitOfWork(DatabaseController.ConnectionStringEF)
            r.AddRange(Await uow.ReserveringenGroupedView.AsNoTracking _
                .Where(Function(x) statuii.Contains(CInt(x.Status)) And x.Aankomstdatum > LastDate).Select(Function(x) New ReserveringDownloadItem With {
                           .Id = x.ID,
                           .Contactpersoon = x.Contactpersoon,
                           .Status = CInt(x.Status),
                           .Aankomstdatum = x.Aankomstdatum,
                           .Vertrekdatum = x.Vertrekdatum,
                           .Accommodaties = x.AccommodatieNamen}) _
                .ToListAsync)

            ' Ids already taken from the grouped view are skipped below. Rows added by the second
            ' query always report status 6 and no accommodation names, whatever status they have
            ' stored.
            Dim ids = r.Select(Function(x) x.Id).ToList()
            r.AddRange(Await uow.Reservering.AsNoTracking() _
                 .Where(Function(x) statuii.Contains(x.Status) And x.Aankomstdatum > Date.Now And x.IsDeleted = Nothing And Not ids.Contains(x.ID)).Select(Function(x) New ReserveringDownloadItem With {
                            .Id = x.ID,
                            .Contactpersoon = x.Contactpersoon,
                            .Status = 6,
                            .Aankomstdatum = x.Aankomstdatum,
                            .Vertrekdatum = x.Vertrekdatum,
                            .Accommodaties = ""}) _
                 .ToListAsync)

            ' Refreshed so the third query also excludes rows the second query added.
            ids = r.Select(Function(x) x.Id).ToList()
            ' Status 0 reservations are included only after the owner has approved or declined
            ' them, and IsApproved records which. For example, a row with only DeclinedByOwnerAt
            ' set gets IsApproved False.
            r.AddRange(Await uow.Reservering.AsNoTracking() _
                .Where(Function(x) x.Status = 0 And (x.DeclinedByOwnerAt IsNot Nothing OrElse x.ApprovedByOwnerAt IsNot Nothing) And Not ids.Contains(x.ID)).Select(Function(x) New ReserveringDownloadItem With {
                           .Id = x.ID,
                           .Contactpersoon = x.Contactpersoon,
                           .Status = 0,
                           .IsApproved = x.ApprovedByOwnerAt IsNot Nothing,
                           .Aankomstdatum = x.Aankomstdatum,
                           .Vertrekdatum = x.Vertrekdatum,
                           .Accommodaties = ""}) _
                .ToListAsync)
        End Using

        Return r
    End Function
End Class
End Namespace
