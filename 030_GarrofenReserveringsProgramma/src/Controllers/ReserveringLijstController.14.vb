' Builds a flat list of extra-cost lines for every reservation whose stay overlaps a date range,
' read from the reservations view. One query returns all lines ordered by reservation number, and
' a single loop walks them while carrying state from row to row: the previous reservation number,
' the first accommodation line of the current reservation, and the last group name seen.
' Accommodation and object lines only feed that state. Each cost line without an accommodation
' becomes a ReserveringKostenRegelLijstItem that takes its group and first accommodation from that
' state.
Imports System.Data.Entity
Imports Garrofen.Data.Models
Imports Garrofen.Dto
Imports Garrofen.Shared
Imports Garrofen.Models
Imports Garrofen.Models.Interfaces
Imports Garrofen.Data
Imports Garrofen.Business.Dtos
Imports Garrofen.Business.Interfaces
Imports Garrofen.Shared.Interfaces

Namespace Controllers

    Partial Public NotInheritable Class ReserveringLijstController
        Inherits Observable(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

        ''' <summary>
        ''' Last group name taken from an accommodation or object line. It is Shared, so it carries
        ''' from row to row and keeps its value after the call ends. It is cleared whenever the
        ''' reservation number changes.
        ''' </summary>
        Private Shared _groep As String

        ''' <summary>
        ''' Returns only cost lines; the ReserveringLijstItem built for each row is discarded once
        ''' its cost line, if any, is created.
        ''' </summary>
        Public Shared Function FetchKosten(ByVal vanaf As DateTime, ByVal totenmet As DateTime) As List(Of ReserveringKostenRegelLijstItem)
            Dim kostenlijst As New List(Of ReserveringKostenRegelLijstItem)

            ' The unit of work is disposed at End Using, after the loop has finished. Any lookups
            ' made inside the loop therefore run while it is still open.
            Using Ctx As New UnitOfWork(DatabaseController.ConnectionStringEF, 600)
                ' The overlap test is strict: a stay departing exactly on vanaf, or arriving
                ' exactly on totenmet, is excluded. Within one reservation, the descending
                ' Accommodatie order decides whether its accommodation lines are seen before the
                ' cost lines that read reservering and _groep.
                Dim reserveringen = (From rk In Ctx.ReserveringenView.AsNoTracking
                                     Order By rk.Reserveringnummer Descending, rk.Accommodatie Descending
                                     Where rk.RegelID <> 0 And (rk.Aankomstdatum < totenmet AndAlso vanaf < rk.Vertrekdatum)
                                     Select rk).ToList

                ' First visible accommodation line of the reservation currently being walked. It
                ' is used by later cost lines to find their first accommodation.
                Dim reservering As ReserveringLijstItem = Nothing

                For Each k In reserveringen

                    Dim ri As ReserveringLijstItem = Nothing
                    Dim rki As ReserveringKostenRegelLijstItem = Nothing

                    ' A new item is made for every row, so the sums below hold just this row's
                    ' amounts.
                    ri = New ReserveringLijstItem

                    ri.Aankomstdatum = k.Aankomstdatum
                    ri.Vertrekdatum = k.Vertrekdatum
                    ri.Touroperator = k.Touroperator
                    ri.TouroperatorVrijveld1 = k.TouroperatorVrijveld1
                    ri.TouroperatorVrijveld2 = k.TouroperatorVrijveld2
                    ri.TouroperatorVrijveld3 = k.TouroperatorVrijveld3
                    ri.TouroperatorVrijveld4 = k.TouroperatorVrijveld4
                    ri.TouroperatorVrijveld5 = k.TouroperatorVrijveld5
                    ri.TouroperatorID = k.TouroperatorID
                    ri.Status = k.Status
                    ri.DatumTijdLaatstGewijzigd = k.DatumTijdLaatstGewijzigd

                    ri.ID = k.ID

                    ' A VB local declared in a loop body without an initializer keeps its value
                    ' across iterations. rnr therefore still holds the previous row's reservation
                    ' number, or 0 on the first row.
                    Dim rnr As Integer

                    ' Example: the rows run 12 (accommodation, group "A"), 12 (cost), then 11. The
                    ' first row resets because 0 differs from 12. The cost row keeps group "A".
                    ' Row 11 clears everything again.
                    If rnr <> k.Reserveringnummer Then
                        _groep = ""
                        reservering = Nothing
                    End If

                    ' Accommodation lines marked HideOnPrint fail this test and fall to the Else
                    ' branch as costs. Because their Accommodatie is set, they still never become
                    ' cost lines.
                    If k.Accommodatie IsNot Nothing AndAlso k.RegelSoort = RegelSoort.Accommodatie AndAlso k.HideOnPrint = False Then
                        ri.AccommodatieID.Add(k.Accommodatie.Value)

                        If reservering Is Nothing Then
                            reservering = ri
                            rnr = k.Reserveringnummer.Value
                        End If

                        ' A missing group becomes "" so that later cost lines never receive
                        ' Nothing as their group.
                        ri.Groep = If(k.Groep, "")
                        _groep = ri.Groep

                        ri.HuurInclusief += k.PrijsInclusief.GetValueOrDefault(0)
                        ri.HuurExclusief += k.PrijsExclusief.GetValueOrDefault(0)

                        ri.HuurInclusiefVoorKorting += k.EenheidPrijs.GetValueOrDefault(0)
                        ri.TotaalInclusiefBtw += k.TotaalInclusiefBtw.GetValueOrDefault(0)
                        ri.TouroperatorProvisieBedrag = ri.TouroperatorProvisieBedrag + k.TouroperatorProvisieBedrag
                        ri.ProvisieBedrag += k.ProvisieBedrag.GetValueOrDefault(0)
                        ri.Betaald += k.Betaald.GetValueOrDefault(0)

                        ri.OpenstaandInclusiefSubReserveringen += k.OpenstaandInclusiefSubReserveringen.GetValueOrDefault(0)
                        ri.OnlineBetalenBedrag += k.OnlineBetalenBedrag.GetValueOrDefault(0)

                    ElseIf k.Accommodatie IsNot Nothing AndAlso k.RegelSoort = RegelSoort.Object Then
                        ' Object lines share the group and amount handling of accommodation lines.
                        ' They do not set reservering, so they never supply the first
                        ' accommodation.
                        ri.ObjectID.Add(k.Accommodatie.Value)

                        ri.Groep = If(k.Groep, "")
                        _groep = ri.Groep

                        ri.HuurInclusief += k.PrijsInclusief.GetValueOrDefault(0)
                        ri.HuurExclusief += k.PrijsExclusief.GetValueOrDefault(0)

                        ri.HuurInclusiefVoorKorting += k.EenheidPrijs.GetValueOrDefault(0)
                        ri.TotaalInclusiefBtw += k.TotaalInclusiefBtw.GetValueOrDefault(0)
                        ri.TouroperatorProvisieBedrag = ri.TouroperatorProvisieBedrag + k.TouroperatorProvisieBedrag
                        ri.ProvisieBedrag += k.ProvisieBedrag.GetValueOrDefault(0)
                        ri.Betaald += k.Betaald.GetValueOrDefault(0)

                        ri.OpenstaandInclusiefSubReserveringen += k.OpenstaandInclusiefSubReserveringen.GetValueOrDefault(0)
                        ri.OnlineBetalenBedrag += k.OnlineBetalenBedrag.GetValueOrDefault(0)
                    Else
                        ' Every other line, including hidden accommodation lines, is counted as
                        ' costs rather than rent.
                        ri.KostenInclusief += k.PrijsInclusief.GetValueOrDefault(0)
                        ri.KostenExclusief += k.PrijsExclusief.GetValueOrDefault(0)
                    End If

                    ri.ProvisiePercentage = k.ProvisiePercentage
                    ri.GevondenVia = k.GevondenVia
                    ri.Contactpersoon = k.Contactpersoon
                    ri.Bedrijfsnaam = k.Bedrijfsnaam
                    ri.RelatieCode = k.RelatieCode
                    ri.KlantType = CType(k.KlantType.GetValueOrDefault(), KlantType)
                    ri.BronAccommodatieID = k.BronAccommodatieID
                    ri.BronReserveringID = k.BronReserveringID
                    ri.Arrangement = k.Arrangement

                    ri.KlantID = k.KlantID
                    ri.OnlineBetalenID = k.OnlineBetalenID

                    ri.Reserveringnummer = k.Reserveringnummer.GetValueOrDefault(0)
                    ri.Adres = k.Adres
                    ri.Postcode = k.Postcode
                    ri.Plaats = k.Woonplaats
                    ri.Land = k.Land
                    ri.Taal = k.Taal

                    ri.Volwassen = k.Volwassen
                    ri.Kind = k.Kind
                    ri.Baby = k.Baby
                    ri.Senior = k.Senior

                    ri.Vrijveld1 = k.Vrijveld1
                    ri.Vrijveld2 = k.Vrijveld2
                    ri.Vrijveld3 = k.Vrijveld3
                    ri.Vrijveld4 = k.Vrijveld4
                    ri.Vrijveld5 = k.Vrijveld5

                    ri.Ingechecked = k.Ingechecked
                    ri.CheckinTijd = k.CheckinTijd
                    ri.CheckoutTijd = k.CheckoutTijd
                    ri.FactuurDatum = k.Factuurdatum
                    ri.OptieVervaldatum = k.OptieVervaldatum
                    ri.AantalHuisdieren = k.Huisdier
                    ri.BevestigingDatum = k.Bevestigingdatum
                    ri.AnnuleringDatum = k.Annuleringdatum
                    ri.VervalDatum = k.Vervaldatum
                    ri.Datum = k.Datum
                    ri.Factuurnummer = k.Factuurnummer
                    ' -1 stands in when the row has no flag.
                    ri.Vlag = k.Vlag.GetValueOrDefault(-1)
                    ri.EigenKemerk = k.EigenKenmerk
                    ri.VervalDatum = k.Vervaldatum
                    ' With no colour stored, the item gets the ARGB value of Color.Transparent.
                    ri.Kleur = k.Kleur.GetValueOrDefault(System.Drawing.Color.Transparent.ToArgb())
                    ri.Guid = k.GUID
                    ri.Email = k.Email
                    ri.Bron = k.Bron
                    ri.ExternReserveringnummer = k.ExternReserveringnummer
                    ri.Mailen = k.Mailen

                    ' Only lines without an accommodation but with an extra-cost reference become
                    ' list entries.
                    If k.Accommodatie Is Nothing AndAlso k.Extrakosten IsNot Nothing Then
                        rki = ri.CreateRegelItem()

                        ' Dates are copied only when both bounds exist. Otherwise rki keeps
                        ' whatever CreateRegelItem gave it.
                        If k.KostenVanaf IsNot Nothing AndAlso k.KostenTotEnMet IsNot Nothing Then
                            rki.Aankomstdatum = k.KostenVanaf.Value
                            rki.Vertrekdatum = k.KostenTotEnMet.Value
                        End If

                        ' The lookup uses the first accommodation ID of the reservation's first
                        ' visible accommodation line. It is repeated for each cost line of that
                        ' reservation, and it is skipped when that line's accommodation cannot be
                        ' found.
                        If reservering IsNot Nothing AndAlso reservering.AccommodatieID.Count > 0 AndAlso rki.EersteAccommodatie Is Nothing Then
                            Dim accommodatie As Garrofen.Data.Models.Accommodatie

                            accommodatie = AccommodatieLijstController.InstanceGet().GetById(reservering.AccommodatieID(0), Nothing)
                            If accommodatie IsNot Nothing Then
                                rki.EersteAccommodatie = accommodatie.ID
                                rki.EersteAccommodatieNaam = accommodatie.Naam
                            End If
                        End If

                        rki.ExtraKosten = k.Extrakosten.Value
                        rki.ExtraKostenOmschrijving = k.Omschrijving
                        ' The group comes from the latest accommodation or object line of the same
                        ' reservation seen so far. It is "" if none came before this cost line.
                        rki.Groep = _groep
                        rki.TotaalInclusief = k.PrijsInclusief.GetValueOrDefault()
                        rki.TotaalExclusief = k.PrijsExclusief.GetValueOrDefault()
                        kostenlijst.Add(rki)
                    End If

                    ' Records this row's number so the next iteration can detect a change of
                    ' reservation.
                    rnr = k.Reserveringnummer.Value
                Next
            End Using

            ' The order follows the query, by reservation number descending. An empty query result
            ' gives an empty list.
            Return kostenlijst
        End Function

    End Class

End Namespace
