' Turns the flat reservation rows from FetchAll into one ReserveringLijstItem per reservation
' number, merging the extra rows of a reservation into a clone of its first row. The rows are
' sorted by number and walked once, and a new accumulator starts whenever the number changes. Two
' per-reservation counts are built up front and drive how the amounts are combined. Accommodation
' and object rows add their IDs and amounts, rows with neither add only costs, and the tour
' operator commission is rounded at the end. The method also writes the shared _groep field.
Imports System.Linq.Expressions
Imports Garrofen.Models
Imports Garrofen.Data.Models

Namespace Controllers

    Partial Public NotInheritable Class ReserveringLijstController
        Inherits Observable(Of List(Of ReserveringLijstItem), ViewUpdateArgs)


        Public Shared Function FetchAllGrouped(vanaf As Date, totEnMet As Date, Optional filter As Expression(Of Func(Of ReserveringenView, Boolean)) = Nothing) As List(Of ReserveringLijstItem)
            Dim gewoneReserveringen = FetchAll(vanaf, totEnMet, filter)

            ' OrderBy is deferred and stable, so this sorted sequence is enumerated three times
            ' (twice for the dictionaries, once for the loop), and rows with the same number keep
            ' their FetchAll order.
            Dim resListGroupedByResNr = gewoneReserveringen.OrderBy(Function(r) r.Reserveringnummer)

            Dim result As New List(Of ReserveringLijstItem)
            Dim currentRes As ReserveringLijstItem = Nothing
            ' Starts at 0, but the currentRes Is Nothing test still opens a group for the first
            ' row even when its number is 0.
            Dim prevResNr As Integer

            'resnr, aantal bijbehorende rijen
            Dim resAantalDict = resListGroupedByResNr.GroupBy(Function(r) r.Reserveringnummer).Select(
                Function(rg) New With {.Resnr = rg.First().Reserveringnummer,
                                       .AantalAcs = rg.Count(Function(r) r.Accommodatie IsNot Nothing AndAlso Not r.HideOnPrint AndAlso r.RegelSoort = RegelSoort.Accommodatie)}).ToDictionary(Function(a) a.Resnr)

            'resnr, aantal personen
            Dim resAantalPersonenDict = resListGroupedByResNr.GroupBy(Function(r) r.Reserveringnummer).Select(
                Function(rg) New With {.Resnr = rg.First().Reserveringnummer, .Aantal = rg.Count()}).ToList().ToDictionary(Function(a) a.Resnr)

            ' The first row of each reservation is cloned as the accumulator, whatever its
            ' RegelSoort or HideOnPrint. Its amounts form the base and are never added a second
            ' time.
            For Each r In resListGroupedByResNr

                'nieuwe reservering regel
                If currentRes Is Nothing OrElse prevResNr <> r.Reserveringnummer Then

                    'capture
                    currentRes = r.Clone()

                    If r.ToegepasteRateplan IsNot Nothing Then
                        currentRes.RateplanIDs.Add(r.ToegepasteRateplan.Value)
                    End If

                    result.Add(currentRes)
                    prevResNr = currentRes.Reserveringnummer

                Else

                    ' extra persoon toevoegen, valt in klasse, dus bijbehoredne items samenvoegen.

                    'voorcalc
                    Dim aantal = resAantalDict(r.Reserveringnummer).AantalAcs
                    ' Both lookups always succeed because the dictionaries were built from the
                    ' same rows.
                    Dim aantalPersonen = resAantalPersonenDict(r.Reserveringnummer).Aantal


                    'nbp los aantal maal - dus voor alleen pax.
                    If aantal = 0 Then

                        ' Only when the reservation has no counted accommodation rows. This
                        ' assigns rather than adds, and uses each later row's amount times the row
                        ' count. Example: 3 rows with a row total of 50 gives TotaalInclusiefBtw =
                        ' 150. A reservation with a single row never gets here, so it is not
                        ' multiplied.
                        currentRes.TouroperatorProvisieBedrag = r.TouroperatorProvisieBedrag * aantalPersonen
                        currentRes.ProvisieBedrag = r.ProvisieBedrag * aantalPersonen
                        currentRes.TotaalInclusiefBtw = r.TotaalInclusiefBtw * aantalPersonen
                        currentRes.Betaald = r.Betaald * aantalPersonen
                        currentRes.OnlineBetalenBedrag = r.OnlineBetalenBedrag * aantalPersonen
                        currentRes.OpenstaandInclusiefSubReserveringen = r.OpenstaandInclusiefSubReserveringen * aantalPersonen

                    End If

                    'som r op currentRes
                    If r.AccommodatieID.Any() AndAlso
                       (r.RegelSoort = RegelSoort.Accommodatie) AndAlso
                       Not r.HideOnPrint Then

                        currentRes.AccommodatieID.AddRange(r.AccommodatieID)
                        currentRes.Groep = If(r.Groep, "")
                        ' The shared _groep ends up holding the group of the last accommodation or
                        ' object row merged in any reservation.
                        _groep = currentRes.Groep
                        If r.ToegepasteRateplan IsNot Nothing Then
                            currentRes.RateplanIDs.Add(r.ToegepasteRateplan.Value)
                        End If
                        currentRes.HuurInclusief += r.HuurInclusief
                        currentRes.HuurExclusief += r.HuurExclusief
                        currentRes.HuurInclusiefVoorKorting += r.HuurInclusiefVoorKorting
                        currentRes.TotaalInclusiefBtw += r.TotaalInclusiefBtw
                        ' GetValueOrDefault treats a missing commission on either side as 0. The
                        ' sum therefore gets a value instead of staying Nothing.
                        currentRes.TouroperatorProvisieBedrag = r.TouroperatorProvisieBedrag.GetValueOrDefault() + currentRes.TouroperatorProvisieBedrag.GetValueOrDefault()
                        currentRes.ProvisieBedrag += r.ProvisieBedrag
                        currentRes.Betaald += r.Betaald
                        currentRes.OpenstaandInclusiefSubReserveringen += r.OpenstaandInclusiefSubReserveringen
                        currentRes.OnlineBetalenBedrag += r.OnlineBetalenBedrag

                    End If

                    'huur object
                    If r.ObjectID.Any() AndAlso
                       (r.RegelSoort = RegelSoort.Object) AndAlso
                       Not r.HideOnPrint Then

                        ' Object rows merge like accommodation rows but add no rate plan ID.
                        currentRes.ObjectID.AddRange(r.ObjectID)
                        currentRes.Groep = If(r.Groep, "")
                        _groep = currentRes.Groep

                        currentRes.HuurInclusief += r.HuurInclusief
                        currentRes.HuurExclusief += r.HuurExclusief
                        currentRes.HuurInclusiefVoorKorting += r.HuurInclusiefVoorKorting
                        currentRes.TotaalInclusiefBtw += r.TotaalInclusiefBtw
                        currentRes.TouroperatorProvisieBedrag = r.TouroperatorProvisieBedrag.GetValueOrDefault() + currentRes.TouroperatorProvisieBedrag.GetValueOrDefault()
                        currentRes.ProvisieBedrag += r.ProvisieBedrag
                        currentRes.Betaald += r.Betaald
                        currentRes.OpenstaandInclusiefSubReserveringen += r.OpenstaandInclusiefSubReserveringen
                        currentRes.OnlineBetalenBedrag += r.OnlineBetalenBedrag

                    End If

                    'overige kosten
                    If Not r.AccommodatieID.Any() AndAlso Not r.ObjectID.Any() Then

                        ' Rows tied to no accommodation and no object count only toward the cost
                        ' totals.
                        currentRes.KostenInclusief += r.KostenInclusief
                        currentRes.KostenExclusief += r.KostenExclusief

                    End If

                    prevResNr = currentRes.Reserveringnummer
                End If
            Next

            ' With no input rows, currentRes stays Nothing and the list stays empty. The Contains
            ' test keeps an already added group from being added twice.
            If Not result.Contains(currentRes) AndAlso currentRes IsNot Nothing Then

                result.Add(currentRes)
            End If

            ' Rounding runs once on the final totals, so rounding errors do not build up while
            ' summing. Math.Round with two decimals rounds midpoints to even, for example 2.345
            ' becomes 2.34 for a Decimal.
            result.ForEach(Sub(a)
                               If a.TouroperatorProvisieBedrag.HasValue Then
                                   a.TouroperatorProvisieBedrag = Math.Round(a.TouroperatorProvisieBedrag.Value, 2)
                               End If
                           End Sub)


            Return result

        End Function


    End Class

End Namespace
