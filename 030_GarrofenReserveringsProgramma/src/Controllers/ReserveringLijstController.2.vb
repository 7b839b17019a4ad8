' Builds per-day report rows from reservations and loads single or multiple reservations from the
' database. Both report builders walk each reservation one night at a time, from the arrival date
' up to but not including the departure date. They keep only the days inside the requested range
' and divide money totals by the number of nights, so each day carries an equal share. The fetch
' methods open a UnitOfWork on DatabaseController.ConnectionStringEF and dispose it before
' returning, except the FetchByID overload that uses a unit of work passed in by the caller.
Imports System.Data.Entity
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Dto
Imports Garrofen.Shared.Extentions
Imports Z.EntityFramework.Plus

Namespace Controllers
Partial Public NotInheritable Class ReserveringLijstController
    Inherits Observable(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

#Region "Create"

    ''' <summary>
    ''' Returns one row per reservation line per night for lines that have an extra-cost reference,
    ''' with prices spread evenly over the nights. For example, arrival 1 March and departure 4
    ''' March gives 3 nights, so PrijsExclusief 90 yields rows for 1, 2 and 3 March at 30 each, but
    ''' only for the days that fall between vanaf and totEnMet.
    ''' </summary>
    Public Shared Function CreateKostenDagRapportage(vanaf As Date, totEnMet As Date) As List(Of KostenDagRapportage)

        Dim l = New List(Of KostenDagRapportage)

        Dim reserveringen As List(Of ReserveringenView)
        Dim duurVanTotalReservering As Int64
        Dim dag As Date

        Using UOW = New UnitOfWork(DatabaseController.ConnectionStringEF)

            ' Loads view rows that overlap the range: arrival before the date of totEnMet and
            ' departure after the date of vanaf. Rows with RegelID 0 are excluded, and the unit of
            ' work is closed once the list is materialised.
            reserveringen = UOW.ReserveringenView.AsNoTracking.OrderByDescending(Function(rk) rk.Reserveringnummer).OrderByDescending(Function(rk) rk.Accommodatie) _
                                 .Where(Function(rk) rk.RegelID <> 0 And (rk.Aankomstdatum < totEnMet.Date AndAlso vanaf.Date < rk.Vertrekdatum)) _
                                 .Select(Function(rk) rk).ToList
        End Using

        ' All extra-cost records are read once and matched in memory per reservation, avoiding a
        ' query per row.
        Dim extraKostenList As List(Of ExtraKosten) = KostenLijstController.InstanceGet.FetchAll()
        Dim t As ExtraKosten

        For Each reservering In reserveringen
            ' Lines without an extra-cost reference produce no rows at all.
            If reservering.Extrakosten IsNot Nothing Then

                ' Math.Max keeps the divisor at least 1. A same-day arrival and departure gives
                ' DateDiff 0, which would otherwise divide by zero; the While loop below then adds
                ' no rows for it anyway.
                duurVanTotalReservering = Math.Max(DateDiff(DateInterval.Day, reservering.Aankomstdatum.Date, reservering.Vertrekdatum.Date), 1)
                dag = reservering.Aankomstdatum.Date
                ' t is Nothing when no extra-cost record has that ID. The rows are still added,
                ' but Groep, Code, Id and both touroperator fields stay Nothing.
                t = extraKostenList.Where(Function(krr) krr.ID = reservering.Extrakosten).FirstOrDefault

                While dag < reservering.Vertrekdatum.Date

                    ' Keeps days from the date of vanaf through totEnMet inclusive. Days of the
                    ' stay outside the range are skipped, but the loop still advances through
                    ' them.
                    If dag >= vanaf.Date AndAlso dag <= totEnMet Then

                        Dim kostenDagRapportage = New KostenDagRapportage()

                        kostenDagRapportage.Dag = dag

                        kostenDagRapportage.Groep = t?.Group
                        kostenDagRapportage.PrijsExclusief = reservering.PrijsExclusief.GetValueOrDefault / duurVanTotalReservering
                        kostenDagRapportage.PrijsInclusief = reservering.PrijsInclusief.GetValueOrDefault / duurVanTotalReservering
                        ' The unit price is copied as is, not divided by the number of nights.
                        kostenDagRapportage.EenheidPrijs = reservering.EenheidPrijs.GetValueOrDefault()
                        kostenDagRapportage.Status = reservering.Status
                        kostenDagRapportage.Code = t?.Code
                        kostenDagRapportage.Id = t?.ID
                        kostenDagRapportage.Touroperator = reservering.Touroperator
                        kostenDagRapportage.TouroperatorProvisiePercentage = If(t IsNot Nothing AndAlso t.KostenTouroperatorBerekenen, reservering.TouroperatorProvisiePercentage, Nothing)
                        ' Set only when the matched extra cost has KostenTouroperatorBerekenen.
                        ' For example, PrijsInclusief 300 at 10 percent over 3 nights gives 300 /
                        ' 100 * 10 = 30, which is 10 per day. The nullable arithmetic yields
                        ' Nothing if either value is missing.
                        kostenDagRapportage.TouroperatorProvisieBedrag = If(t IsNot Nothing AndAlso t.KostenTouroperatorBerekenen, (reservering.PrijsInclusief / 100 * reservering.TouroperatorProvisiePercentage) / duurVanTotalReservering, Nothing)

                        l.Add(kostenDagRapportage)
                    End If

                    dag = dag.AddDays(1)
                End While
            End If
        Next

        Return l

    End Function

    ''' <summary>
    ''' Returns one row per reservation per night in the range, built from FetchAll. Money totals
    ''' are divided by the number of nights, while descriptive fields and most percentages are
    ''' copied unchanged to every day.
    ''' </summary>
    Public Shared Function CreateDagRapportage(vanaf As Date, totEnMet As Date) As List(Of DagRapportage)

        Dim l = New List(Of DagRapportage)

        Dim z As DagRapportage
        Dim reserveringen = FetchAll(vanaf, totEnMet, Nothing)

        Dim rr As Boolean
        Dim duurVanTotalReservering As Int64
        Dim dag As Date

        ' Holds the reservation IDs already seen, so person counts are reported for only the first
        ' entry of each reservation ID. Later entries with the same ID get zero counts, which
        ' keeps totals from being doubled.
        Dim dictionaryReserveringenCount = New HashSet(Of Integer)

        For Each reservering In reserveringen

            ' Same at-least-one-night rule as in the cost report, so the divisions below never
            ' divide by zero.
            duurVanTotalReservering = Math.Max(DateDiff(DateInterval.Day, reservering.Aankomstdatum.Date, reservering.Vertrekdatum.Date), 1)
            dag = reservering.Aankomstdatum.Date

            ' rr is true for every day of the first entry with this ID. For example, 2 adults over
            ' 3 nights puts 2 on each of the three rows, and a second entry with the same ID adds
            ' rows with 0.
            rr = False
            If Not dictionaryReserveringenCount.Contains(reservering.ID) Then
                rr = True
                dictionaryReserveringenCount.Add(reservering.ID)
            End If

            While dag < reservering.Vertrekdatum.Date
                If dag >= vanaf.Date AndAlso dag <= totEnMet Then
                    z = New DagRapportage With {.AantalPersonen = If(rr, reservering.AantalPersonen, 0),
                                    .AccommodatieID = reservering.AccommodatieID,
                                    .Adres = reservering.Adres,
                                    .Aanvraagdatum = reservering.Datum.GetValueOrDefault,
                                    .HideOnPrint = reservering.HideOnPrint,
                                    .Baby = If(rr, reservering.Baby, 0),
                                    .Huisdieren = If(rr, reservering.AantalHuisdieren, 0),
                                    .Betaald = reservering.Betaald / duurVanTotalReservering,
                                    .Bron = reservering.Bron,
                                    .Contactpersoon = reservering.Contactpersoon,
                                    .Dag = dag,
                                    .EigenKemerk = reservering.EigenKemerk,
                                    .Email = reservering.Email,
                                    .Arrangement = reservering.Arrangement,
                                    .ExternReserveringnummer = reservering.ExternReserveringnummer,
                                    .Factuurnummer = reservering.Factuurnummer,
                                    .GevondenVia = reservering.GevondenVia,
                                    .Groep = reservering.Groep,
                                    .HuurExclusief = reservering.HuurExclusief / duurVanTotalReservering,
                                    .HuurInclusief = reservering.HuurInclusief / duurVanTotalReservering,
                                    .HuurInclusiefVoorKorting = reservering.HuurInclusiefVoorKorting / duurVanTotalReservering,
                                    .Ingechecked = reservering.Ingechecked,
                                    .Kind = If(rr, reservering.Kind, 0),
                                    .Jongere = If(rr, reservering.Jongeren, 0),
                                    .KlantID = reservering.KlantID,
                                    .KlantType = reservering.KlantType,
                                    .Kleur = reservering.Kleur,
                                    .KostenExclusief = reservering.KostenExclusief / duurVanTotalReservering,
                                    .KostenInclusief = reservering.KostenInclusief / duurVanTotalReservering,
                                    .Land = reservering.Land,
                                    .Mailen = reservering.Mailen,
                                    .Plaats = reservering.Plaats,
                                    .Postcode = reservering.Postcode,
                                    .ProvisieBedrag = reservering.ProvisieBedrag / duurVanTotalReservering,
                                    .ProvisiePercentage = reservering.ProvisiePercentage,
                                    .Reserveringnummer = reservering.Reserveringnummer,
                                    .Status = reservering.Status,
                                    .Taal = reservering.Taal,
                                    .TelefoonMobiel = reservering.TelefoonMobiel,
                                    .TelefoonThuis = reservering.TelefoonThuis,
                                    .TotaalInclusiefBtw = reservering.TotaalInclusiefBtw / duurVanTotalReservering,
                                    .Touroperator = reservering.Touroperator,
                                    .TouroperatorBtwPercentage = reservering.TouroperatorBtwPercentage,
                                    .TouroperatorVrijveld1 = reservering.TouroperatorVrijveld1,
                                    .TouroperatorVrijveld2 = reservering.TouroperatorVrijveld2,
                                    .TouroperatorVrijveld3 = reservering.TouroperatorVrijveld3,
                                    .TouroperatorVrijveld4 = reservering.TouroperatorVrijveld4,
                                    .TouroperatorVrijveld5 = reservering.TouroperatorVrijveld5,
                                    .TouroperatorID = reservering.TouroperatorID,
                                    .TouroperatorProvisieBedrag = reservering.TouroperatorProvisieBedrag / duurVanTotalReservering,
                                    .TouroperatorProvisiePercentage = reservering.TouroperatorProvisiePercentage / duurVanTotalReservering,
                                    .Vakantie = reservering.Vakantie,
                                    .Vlag = reservering.Vlag,
                                    .Volwassen = If(rr, reservering.Volwassen, 0),
                                    .Vrijveld1 = reservering.Vrijveld1,
                                    .Vrijveld2 = reservering.Vrijveld2,
                                    .Vrijveld3 = reservering.Vrijveld3,
                                    .Vrijveld4 = reservering.Vrijveld4,
                                    .Vrijveld5 = reservering.Vrijveld5,
                                    .CancellationReason = reservering.CancellationReason}
                    l.Add(z)

                End If
                dag = dag.AddDays(1)
            End While
        Next

        Return l

    End Function

#End Region

#Region "Fetch"

    ''' <summary>
    ''' Looks up one reservation in the caller's unit of work without tracking it, and does not
    ''' dispose that unit of work. An empty or whitespace include loads the entity alone; otherwise
    ''' the string is passed to Include as a navigation path. Returns Nothing when no row has the
    ''' ID.
    ''' </summary>
    Public Shared Function FetchByID(reserveringId As Integer, include As String, unitOfWork As IUnitOfWork) As Reservering
        Dim r = Nothing
        If String.IsNullOrWhiteSpace(include) Then
            r = unitOfWork.Reservering.AsNoTracking.Where(Function(r2) r2.ID = reserveringId).Select(Function(r2) r2).FirstOrDefault
        Else
            r = unitOfWork.Reservering.FindAll.Include(include).AsNoTracking.Where(Function(r2) r2.ID = reserveringId).Select(Function(r2) r2).FirstOrDefault
        End If

        Return r
    End Function

    ''' <summary>
    ''' Wraps the overload above in its own short-lived unit of work. Any navigation path not named
    ''' in include is therefore unavailable after return.
    ''' </summary>
    Public Shared Function FetchByID(reserveringId As Integer, include As String) As Reservering
        Dim r = Nothing
        Using unitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
            r = FetchByID(reserveringId, include, unitOfWork)
        End Using

        Return r
    End Function

    ''' <summary>
    ''' The array Contains is translated into a set filter in the query, so one round trip returns
    ''' every match. IDs with no row are simply absent, and an empty array gives an empty list.
    ''' </summary>
    Public Shared Function FetchByIDs(reserveringIds As Integer()) As List(Of Reservering)
        Dim l As List(Of Reservering)
        Using unitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
            l = unitOfWork.Reservering.FindWhere(Function(r) reserveringIds.Contains(r.ID)).ToList
        End Using

        Return l
    End Function

    ''' <summary>
    ''' Projects only Status, ID and KlantID and copies them into a new Reservering, so no other
    ''' property or collection is filled. The ID must exist: with no matching row, r is Nothing and
    ''' reading r.ID throws.
    ''' </summary>
    Public Shared Function FetchForOpen(reserveringId As Integer) As Reservering
        Dim ee As Reservering
        Using unitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
            Dim r = unitOfWork.Reservering.AsNoTracking.Where(Function(r2) r2.ID = reserveringId).Select(Function(r2) New With {r2.Status, r2.ID, r2.KlantID}).FirstOrDefault
            ee = New Reservering With {.ID = r.ID, .KlantID = r.KlantID, .Status = r.Status}
        End Using

        Return ee
    End Function

    Public Shared Function FetchByID(reserveringId As Integer) As Reservering
        Dim r = Nothing
        Using unitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
            ' Loads the reservation together with its lines (and their extra costs, accommodation,
            ' action and VAT rate), payments, travellers, informational lines, and both customers'
            ' language and country. This lets callers read the object graph after the unit of work
            ' is disposed. Returns Nothing when the ID is not found.
            r = unitOfWork.Reservering.IncludeOptimizedByPath("InformationalReservationLines").
                IncludeOptimizedByPath("ReserveringRegel.ExtraKosten1").
                IncludeOptimizedByPath("ReserveringRegel.Accommodatie1").
                IncludeOptimizedByPath("ReserveringRegel.Actie").
                IncludeOptimizedByPath("ReserveringRegel.BtwPercentage").
                IncludeOptimizedByPath("Betaling").
                IncludeOptimizedByPath("ReserveringReiziger").
                IncludeOptimizedByPath("Klant.Taal1").
                IncludeOptimizedByPath("FactuurKlant.Taal1").
                IncludeOptimizedByPath("Klant.Land1").
                IncludeOptimizedByPath("FactuurKlant.Land1").
            Where(Function(r2) r2.ID = reserveringId).
            Select(Function(r2) r2).FirstOrDefault
        End Using

        Return r
    End Function

#End Region

End Class
End Namespace
