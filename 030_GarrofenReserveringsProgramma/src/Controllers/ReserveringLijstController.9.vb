' Loads reservations from the database for three kinds of guest lists: arrivals in a date range,
' departures in a date range, and guests present on one day. Each shared function builds its own
' set of allowed statuses and opens its own UnitOfWork. Each applies the same eager-loading paths
' and materializes the result before the unit of work is disposed. None of them reads or changes
' the Observable state the class inherits, so they can be called independently and in any order.
Imports System.Data.Entity
Imports Garrofen.Data
Imports Garrofen.Data._Extensions
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Shared
Imports Z.EntityFramework.Plus

Namespace Controllers
    Partial Public NotInheritable Class ReserveringLijstController
        Inherits Observable(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

        ''' <summary>
        ''' Returns reservations whose arrival day falls between vanaf and totEnMet, both days
        ''' inclusive. The check compares calendar days only, so vanaf 3rd and totEnMet 9th also
        ''' returns an arrival on the 9th at 14:00.
        ''' </summary>
        Public Shared Function GetLijstAankomendeKlanten(vanaf As Date, totEnMet As Date, inclusiefReserveringen As Boolean) As List(Of Reservering)
            Dim onths As Integer()
            ' When inclusiefReserveringen is True, the Optie status is added; otherwise only the
            ' other three statuses qualify. The array is used by Contains inside the query, which
            ' is evaluated in the database.
            If inclusiefReserveringen Then
                onths = {ReserveringStatus.Optie, ReserveringStatus.Reservering, ReserveringStatus.Anbo, ReserveringStatus.GoedKeuringAanvraag}
            Else
                onths = {ReserveringStatus.Reservering, ReserveringStatus.Anbo, ReserveringStatus.GoedKeuringAanvraag}
            End If

            Dim lijstAankomende As List(Of Reservering)
            '-----------------
            ' Aankomende klanten
            '-----------------
            Using uow = New UnitOfWork(DatabaseController.ConnectionStringEF)
                ' Every listed navigation path (lines, extra costs, accommodation, payments,
                ' travellers, customer and invoice-customer language and country) is loaded here,
                ' so callers can read them once the unit of work is gone. ToList runs the query
                ' inside the Using block; the date parts are truncated on the database side with
                ' TruncateTime and on the client side with .Date.
                lijstAankomende = uow.Reservering.IncludeOptimizedByPath("ReserveringRegel.ExtraKosten1.ExtraKostenLand").IncludeOptimizedByPath("ReserveringRegel.Accommodatie1").IncludeOptimizedByPath("ReserveringRegel.Actie").IncludeOptimizedByPath("Betaling").IncludeOptimizedByPath("ReserveringReiziger").IncludeOptimizedByPath("Klant.Taal1").IncludeOptimizedByPath("FactuurKlant.Taal1").IncludeOptimizedByPath("Klant.Land1").IncludeOptimizedByPath("FactuurKlant.Land1").Where(Function(r) (DbFunctions.TruncateTime(r.Aankomstdatum) >= vanaf.Date _
                                                                                                                                                                                                                                                                                                And DbFunctions.TruncateTime(r.Aankomstdatum) <= totEnMet.Date _
                                                                                                                                                                                                                                                                                                And onths.Contains(r.Status)) _
                                                                                                                                                                                                                                                                                                And r.IsDeleted = Nothing).ToList
            End Using
            ' An empty list, not Nothing, is returned when no reservation matches.
            Return lijstAankomende
        End Function

        ''' <summary>
        ''' Works like GetLijstAankomendeKlanten but filters on Vertrekdatum. The range is whatever
        ''' the caller passes; nothing in the code limits it to one week.
        ''' </summary>
        Public Shared Function GetLijstVertrekkendeKlantenDezeWeek(vanaf As Date, totEnMet As Date, inclusiefReserveringen As Boolean) As List(Of Reservering)
            Dim onths As Integer()
            If inclusiefReserveringen Then
                onths = {ReserveringStatus.Optie, ReserveringStatus.Reservering, ReserveringStatus.Anbo, ReserveringStatus.GoedKeuringAanvraag}
            Else
                onths = {ReserveringStatus.Reservering, ReserveringStatus.Anbo, ReserveringStatus.GoedKeuringAanvraag}
            End If

            Dim lijstVertrekkende As List(Of Reservering)


            '-----------------
            ' Vertrekkende klanten deze week
            '-----------------
            Using uow = New UnitOfWork(DatabaseController.ConnectionStringEF)
                ' Uses the same include paths and status filter as the arrivals query, so both
                ' lists carry the same loaded data. The departure day is compared inclusively at
                ' both ends.
                lijstVertrekkende = uow.Reservering.IncludeOptimizedByPath("ReserveringRegel.ExtraKosten1.ExtraKostenLand").IncludeOptimizedByPath("ReserveringRegel.Accommodatie1").IncludeOptimizedByPath("ReserveringRegel.Actie").IncludeOptimizedByPath("Betaling").IncludeOptimizedByPath("ReserveringReiziger").IncludeOptimizedByPath("Klant.Taal1").IncludeOptimizedByPath("FactuurKlant.Taal1").IncludeOptimizedByPath("Klant.Land1").IncludeOptimizedByPath("FactuurKlant.Land1").Where(Function(r) (DbFunctions.TruncateTime(r.Vertrekdatum) >= vanaf.Date _
                                                                                                                                                                                                                                                                                              And DbFunctions.TruncateTime(r.Vertrekdatum) <= totEnMet.Date _
                                                                                                                                                                                                                                                                                              And onths.Contains(r.Status)) _
                                                                                                                                                                                                                                                                                              And r.IsDeleted = Nothing).ToList
            End Using
            Return lijstVertrekkende
        End Function

        ''' <summary>
        ''' Returns reservations in progress on datum: arrival on or before that day and departure
        ''' strictly after it. For example, a stay arriving on the 1st and leaving on the 5th is
        ''' listed for the 1st through the 4th, but not the 5th.
        ''' </summary>
        Public Shared Function GetAanwezigheidsLijst(datum As Date, inclusiefReserveringen As Boolean, alleenIngechecked As Boolean) As List(Of Reservering)
            Dim onths As Integer()
            If inclusiefReserveringen Then
                onths = {ReserveringStatus.Optie, ReserveringStatus.Reservering, ReserveringStatus.Anbo, ReserveringStatus.GoedKeuringAanvraag}
            Else
                onths = {ReserveringStatus.Reservering, ReserveringStatus.Anbo, ReserveringStatus.GoedKeuringAanvraag}
            End If


            '-----------------
            ' aanwezigheidslijst
            '-----------------
            Using uow = New UnitOfWork(DatabaseController.ConnectionStringEF)
                ' The query is kept as an IQueryable and not yet executed, so the optional
                ' check-in filter below is still added to the database query.
                Dim lijstAanwezig As IQueryable(Of Reservering) = uow.Reservering.IncludeOptimizedByPath("ReserveringRegel.ExtraKosten1.ExtraKostenLand").IncludeOptimizedByPath("ReserveringRegel.Accommodatie1").IncludeOptimizedByPath("ReserveringRegel.Actie").IncludeOptimizedByPath("Betaling").IncludeOptimizedByPath("ReserveringReiziger").IncludeOptimizedByPath("Klant.Taal1").IncludeOptimizedByPath("FactuurKlant.Taal1").IncludeOptimizedByPath("Klant.Land1").IncludeOptimizedByPath("FactuurKlant.Land1").Where(Function(r) (onths.Contains(r.Status) _
                                                                                                                                                                                                                                                                                              And r.IsDeleted = Nothing _
           And (DbFunctions.TruncateTime(r.Aankomstdatum) <= datum.Date And DbFunctions.TruncateTime(r.Vertrekdatum) > datum.Date)) _
          ).Select(Function(r) r)

                ' Narrows the list to guests marked as checked in; when alleenIngechecked is
                ' False, check-in state is ignored.
                If alleenIngechecked = True Then lijstAanwezig = lijstAanwezig.Where(Function(r) r.Ingechecked = True)

                ' Orders by arrival date and runs the query before End Using disposes the unit of
                ' work; returning the IQueryable unexecuted here would leave it tied to a disposed
                ' context.
                Return lijstAanwezig.OrderBy(Function(r) r.Aankomstdatum).ToList
            End Using
        End Function

    End Class
End Namespace
