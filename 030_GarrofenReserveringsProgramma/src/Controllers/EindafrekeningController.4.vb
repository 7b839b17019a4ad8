' Builds one owner's settlement rows for one reservation, together with that owner's share of the
' extra costs. It gathers the reservation and its related invoices and walks every line on them.
' Accommodation lines that are in the date window and belong to the owner become
' EindAfrekeningRegel rows. Extra-cost lines marked as owner revenue are pooled per extra-cost id
' and split by the owner's share of accommodations. Once all invoices are walked, the pooled extra
' totals, VAT bands and commission are spread over the collected rows, so every row must exist
' before that final loop runs. Any failure is rethrown with the reservation's invoice number.
Imports Garrofen.Data
Imports Garrofen.Data.Extensions
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Data.Models.Fetch
Imports Garrofen.ReserveringsProgramma.Classes
Imports Garrofen.ReserveringsProgramma.Extensions
Imports DevExpress.Utils.About
Imports Z.EntityFramework.Extensions

Namespace Controllers
Partial Public Class EindafrekeningController

    ''' <summary>
    ''' A non-null eindafrekeningId selects only lines already stamped with that settlement and
    ''' skips the date and owner test. opVertrekdatum chooses whether a line's end date or start
    ''' date must fall within vanaf..totEnMet. isJaarOverzicht also admits lines that are already
    ''' marked as processed.
    ''' </summary>
    Private Shared Function GetEindafrekeningRegelFromReservering(
        eigenaarId As Integer,
        reservering As Reservering,
        unitOfWork As IUnitOfWork,
        instelling As Instelling,
        eindafrekeningId As Integer?,
        vanaf As Date,
        totEnMet As Date,
        opVertrekdatum As Boolean,
        isJaarOverzicht As Boolean) As Tuple(Of List(Of Extra), List(Of EindAfrekeningRegel))

        ' These totals collect the extras over all included invoices at full price, not scaled by
        ' owner share, split into VAT bands by the band's description text.
        Dim totaalExclusiefTekomendeExtras As Decimal
        Dim totaalBtwLaag As Decimal
        Dim totaalBtwHoog As Decimal
        Dim totaalBtwOverig As Decimal
        Dim totaalBtwNul As Decimal
        Dim totaalExclusiefLaag As Decimal
        Dim totaalExclusiefHoog As Decimal
        Dim totaalExclusiefOverig As Decimal
        Dim totaalExclusiefNul As Decimal
        Dim btwPercentageLaag As Decimal
        Dim btwPercentageHoog As Decimal
        Dim btwPercentageOverig As Decimal
        Dim btwPercentageNul As Decimal
        ' Sums the accommodation line prices, exclusive or inclusive as the reservation's
        ' commission basis says, over every invoice not in status 10 or 13. It also counts lines
        ' that the window or owner filter later drops, and it is the divisor when commission is
        ' apportioned per row.
        Dim overnachtingsPrijs As Decimal

        Try
            Dim regels As New List(Of EindAfrekeningRegel)()
            ' Loaded once so that bands no extra line supplied can later fall back to a stored
            ' rate.
            Dim btwPercentages = unitOfWork.BtwPercentage.FindAll.ToList

            Dim bijbehorendeFacturen = ReserveringLijstController.GetBijbehorendeFactuurIds(reservering.ID, unitOfWork)


            ' When the tour operator settles with the owner (VerrekenenMetEigenaar), its
            ' commission percentage and amount are added to the reservation's own commission
            ' below.
            Dim tourOperatorControlsOwnBtw As Boolean = False

            If reservering.TouroperatorID IsNot Nothing Then
                Dim touroperator = TouroperatorBeheerController.ReadTouroperator(reservering.TouroperatorID, unitOfWork)
                tourOperatorControlsOwnBtw = touroperator.VerrekenenMetEigenaar
            End If
            Dim eigenaar = unitOfWork.Klant.FindById(eigenaarId)
            Dim eigenaarAccomodaties = From a In unitOfWork.Accommodatie.FindWhere(Function(a) a.Eigenaar IsNot Nothing AndAlso a.Eigenaar.Value = eigenaarId)
                                       Select a.ID

            ' The reservation itself is appended so its own lines are processed after the related
            ' invoices.
            bijbehorendeFacturen.Add(reservering.ID)


            ' Both counts are recomputed for each invoice, so the final loop divides by the value
            ' left from the last invoice processed.
            Dim totaalAantalAccommodaties As Integer = 0
            Dim aantalAccommodatiesVanEigenaar As Integer = 0

            Dim extraProvisie = 0D

            ' Keyed by extra-cost id, so the same extra on several invoices accumulates into one
            ' Extra entry.
            Dim geroundeExtras As New Dictionary(Of Integer, Extra)()

            Dim dezeFactuurMeenemen As New List(Of Reservering)()

            For Each factuurId In bijbehorendeFacturen
                Dim hetreserverIng = ReserveringLijstController.FetchByID(factuurId, unitOfWork)

                ' Only invoices whose status is 2, 3, 8, 10 or 16 are taken into account; all
                ' other related invoices are skipped.
                If hetreserverIng.Status = 2 OrElse hetreserverIng.Status = 10 OrElse hetreserverIng.Status = 16 OrElse hetreserverIng.Status = 8 OrElse hetreserverIng.Status = 3 Then
                    dezeFactuurMeenemen.Add(hetreserverIng)
                End If

            Next


            For Each factuur In dezeFactuurMeenemen
                ' Counts visible lines with an accommodation, excluding the two correction kinds.
                ' When there are none, both counts become 1, which avoids dividing by zero and
                ' gives the owner the whole extra. With 3 counted lines of which 2 are the
                ' owner's, the owner gets 2/3 of each extra.
                totaalAantalAccommodaties = factuur.ReserveringRegel.Where(Function(mvrRegel) mvrRegel.Accommodatie.HasValue AndAlso mvrRegel.RegelSoort <> RegelSoort.AccommodatieCorrectie AndAlso mvrRegel.RegelSoort <> RegelSoort.ExtraDagCorrectie AndAlso mvrRegel.HideOnPrint = False).Count
                If totaalAantalAccommodaties = 0 Then
                    totaalAantalAccommodaties = 1
                    aantalAccommodatiesVanEigenaar = 1
                Else
                    aantalAccommodatiesVanEigenaar = 0
                    ' The owner's count takes only plain Accommodatie lines, while the total also
                    ' counts other non-correction kinds that carry an accommodation.
                    For Each regel In factuur.ReserveringRegel
                        If regel.Accommodatie IsNot Nothing AndAlso regel.RegelSoort = RegelSoort.Accommodatie AndAlso regel.HideOnPrint = False Then
                            If eigenaarAccomodaties.Contains(regel.Accommodatie) Then
                                aantalAccommodatiesVanEigenaar += 1
                            End If
                        End If
                    Next
                End If

                Dim regelKopie = factuur.ReserveringRegel.ToList


                For Each regel In regelKopie


                    ' An invoice in status 10 or 13 may not carry a priced accommodation line; the
                    ' exception aborts the whole method and is wrapped below.
                    If factuur.Status = 10 OrElse factuur.Status = 13 Then

                        If regel.Accommodatie IsNot Nothing AndAlso regel.PrijsInclusief <> 0 AndAlso regel.RegelSoort = RegelSoort.Accommodatie Then
                            Throw New Exception("Aanvullende factuur met accommodatieregel met bedrag kan niet worden verrekend op een eindafrekening")
                        End If
                    End If


                    If factuur.Status <> 10 AndAlso factuur.Status <> 13 Then

                        If regel.Accommodatie IsNot Nothing AndAlso regel.RegelSoort <> RegelSoort.AccommodatieCorrectie AndAlso regel.RegelSoort <> RegelSoort.ExtraDagCorrectie AndAlso regel.HideOnPrint = False Then

                            If reservering.ProvisieIsBerekendExclusief Then
                                overnachtingsPrijs += regel.PrijsExclusief
                            Else
                                overnachtingsPrijs += regel.PrijsInclusief
                            End If

                            Dim toevoegenAanEindafrekening As Boolean

                            If opVertrekdatum Then
                                ' Only the date part is compared, so a line ending at any time on
                                ' the last day of the window is included; a line without the date
                                ' counts as inside the window.
                                toevoegenAanEindafrekening = If(regel.KostenTotEnMet IsNot Nothing, regel.KostenTotEnMet.Value.Date >= vanaf.Date AndAlso regel.KostenTotEnMet.Value.Date <= totEnMet.Date, True)
                            Else
                                toevoegenAanEindafrekening = If(regel.KostenVanaf IsNot Nothing, regel.KostenVanaf.Value.Date >= vanaf.Date AndAlso regel.KostenVanaf.Value.Date <= totEnMet.Date, True)
                            End If

                            ' False whenever a settlement id is given or the line is outside the
                            ' window; otherwise it depends on whether the accommodation's owner is
                            ' eigenaarId.
                            Dim verwerkt = If(eindafrekeningId IsNot Nothing OrElse Not toevoegenAanEindafrekening, False, regel.Accommodatie1.Eigenaar = eigenaarId)

                            ' And binds tighter than Or, so this reads as (owner line in window
                            ' AndAlso (not yet processed OrElse year overview)) OrElse (line
                            ' already stamped with the given settlement id).
                            If verwerkt _
                                        AndAlso (regel.VerwerktInEindafrekening Is Nothing OrElse isJaarOverzicht) OrElse (eindafrekeningId IsNot Nothing AndAlso regel.VerwerktInEindafrekening = eindafrekeningId) Then


                                Dim r As New EindAfrekeningRegel()

                                ' A failure here is caught and ignored, leaving the row without a
                                ' Reservering placeholder; the row is still added.
                                Try
                                    r.Reservering = New ReserveringPlaceholder(factuur, True)
                                Catch ex As Exception

                                End Try
                                ' A row's dates fall back to the reservation's arrival and
                                ' departure when the line has none.
                                r.Aankomst = If(regel.KostenVanaf Is Nothing, reservering.Aankomstdatum, regel.KostenVanaf)

                                r.AantalPersonen = reservering.AantalPersonen


                                r.Korting = regel.Korting

                                Try
                                    If reservering.ArrangementID IsNot Nothing Then
                                        r.Arrangement = unitOfWork.Arrangement.FindById(reservering.ArrangementID).Naam
                                    End If
                                Catch ex As Exception

                                End Try
                                r.Vertrek = If(regel.KostenTotEnMet Is Nothing, reservering.Vertrekdatum, regel.KostenTotEnMet)

                                r.ProvisieBerekend = If(reservering.ProvisieIsBerekendExclusief, "Over huur excl. btw", "Over huur incl. btw")
                                ' Flags rows whose reservation used a different commission basis
                                ' than the current setting.
                                r.Alert = If(instelling.ProvisieOpBasisVanExclusiefBedrag <> reservering.ProvisieIsBerekendExclusief, True, False)


                                r.Accommodatie = regel.Accommodatie1.Naam
                                r.AccommodatieAdres = regel.Accommodatie1.Adres
                                r.AccommodatiePostcode = regel.Accommodatie1.Postcode
                                r.AccommodatiePlaats = regel.Accommodatie1.Plaats

                                r.AccommodatieId = regel.Accommodatie1.ID

                                ' The reservation's ID is used, so rows from related invoices all
                                ' carry the same Id.
                                r.Id = reservering.ID

                                r.HuurInclusief = regel.PrijsInclusief
                                r.HuurExclusief = regel.PrijsExclusief
                                r.HuurBtw = regel.PrijsInclusief - regel.PrijsExclusief
                                r.HuurBtwPercentage = regel.BtwPercentage.PercentageHuidig

                                r.Contactpersoon = reservering.Contactpersoon
                                If reservering.TouroperatorID IsNot Nothing Then
                                    Dim touroperator = unitOfWork.Touroperator.FindById(reservering.TouroperatorID)
                                    r.TourOperator = touroperator.Naam
                                    r.TourOperatorAdres = touroperator.Adres
                                    r.TourOperatorPostcode = touroperator.Postcode
                                    r.TourOperatorPlaats = touroperator.Plaats
                                End If

                                ' The extra fields start at zero here and are filled in by the
                                ' final loop once all extras are known.
                                r.ExtraExclusief = 0D
                                r.ExtraBtwA = 0D
                                r.ExtraBtwB = 0D
                                r.ExtraBtwC = 0D

                                r.ExtraBtwPercentgeA = 0D
                                r.ExtraBtwPercentgeB = 0D
                                r.ExtraBtwPercentgeC = 0D

                                r.ExtraGrondslagA = 0D
                                r.ExtraGrondslagB = 0D
                                r.ExtraGrondslagC = 0D


                                regels.Add(r)
                            End If
                        End If
                    End If


                    ' Runs for every line on every included invoice, whatever the date window,
                    ' owner or invoice status.
                    If regel.Extrakosten IsNot Nothing AndAlso regel.ExtraKosten1.OmzetVoorEigenaar Then

                        If Not geroundeExtras.ContainsKey(regel.Extrakosten) Then
                            ' The first occurrence creates the entry at the owner's share. A line
                            ' of 300 excl and 363 incl at 21%, with 3 accommodations of which 2
                            ' are the owner's, gives 200 excl, 242 incl, 42 VAT and a
                            ' BtwPercentage of 14, because the percentage is scaled by the share
                            ' as well.
                            geroundeExtras.Add(regel.Extrakosten, New Extra() With {.Omschrijving = regel.ExtraKosten1.GetOmschrijving(eigenaar.Taal), .BedragExclusief = (regel.PrijsExclusief / totaalAantalAccommodaties) * aantalAccommodatiesVanEigenaar, .BedragInclusief = (regel.PrijsInclusief / totaalAantalAccommodaties) * aantalAccommodatiesVanEigenaar, .BtwBedrag = ((regel.PrijsInclusief - regel.PrijsExclusief) / totaalAantalAccommodaties) * aantalAccommodatiesVanEigenaar, .BtwPercentage = (regel.BtwPercentage.PercentageHuidig / totaalAantalAccommodaties) * aantalAccommodatiesVanEigenaar, .Arrangement = If(reservering.ArrangementID IsNot Nothing, unitOfWork.Arrangement.FindById(reservering.ArrangementID).Naam, "")})
                        Else
                            ' Later lines for the same extra add their shares, including their
                            ' scaled percentages.
                            geroundeExtras.Item(regel.Extrakosten).BedragExclusief += (regel.PrijsExclusief / totaalAantalAccommodaties) * aantalAccommodatiesVanEigenaar

                            geroundeExtras.Item(regel.Extrakosten).BedragInclusief += (regel.PrijsInclusief / totaalAantalAccommodaties) * aantalAccommodatiesVanEigenaar
                            geroundeExtras.Item(regel.Extrakosten).BtwBedrag += (regel.PrijsInclusief - regel.PrijsExclusief) / totaalAantalAccommodaties * aantalAccommodatiesVanEigenaar
                            geroundeExtras.Item(regel.Extrakosten).BtwPercentage += (regel.BtwPercentage.PercentageHuidig / totaalAantalAccommodaties) * aantalAccommodatiesVanEigenaar
                        End If
                        ' Commission on an extra is its owner share divided by 100 times the
                        ' commission percentage, or times the sum of both percentages when the
                        ' tour operator settles with the owner. A share of 200 at 10% plus 5% adds
                        ' 30.
                        If regel.ExtraKosten1.ProvisieBerekenen Then
                            If tourOperatorControlsOwnBtw Then
                                extraProvisie += (If(reservering.ProvisieIsBerekendExclusief, (regel.PrijsExclusief / totaalAantalAccommodaties) * aantalAccommodatiesVanEigenaar, (regel.PrijsInclusief / totaalAantalAccommodaties) * aantalAccommodatiesVanEigenaar) / 100) * (reservering.ProvisiePercentage.GetValueOrDefault + reservering.TouroperatorProvisiePercentage.GetValueOrDefault)
                            Else
                                extraProvisie += (If(reservering.ProvisieIsBerekendExclusief, (regel.PrijsExclusief / totaalAantalAccommodaties) * aantalAccommodatiesVanEigenaar, (regel.PrijsInclusief / totaalAantalAccommodaties) * aantalAccommodatiesVanEigenaar) / 100) * reservering.ProvisiePercentage.GetValueOrDefault
                            End If
                        End If
                        totaalExclusiefTekomendeExtras += regel.PrijsExclusief

                        ' The band is chosen by description text. A line whose band has another
                        ' description still adds to totaalExclusiefTekomendeExtras but to no band.
                        ' Each band keeps the percentage of its last line.
                        If regel.BtwPercentage.Omschrijving = "Laag" Then
                            totaalBtwLaag += regel.PrijsInclusief - regel.PrijsExclusief
                            btwPercentageLaag = regel.BtwPercentage.PercentageHuidig


                            totaalExclusiefLaag += regel.PrijsExclusief
                        ElseIf regel.BtwPercentage.Omschrijving = "Hoog" Then
                            totaalBtwHoog += regel.PrijsInclusief - regel.PrijsExclusief
                            btwPercentageHoog = regel.BtwPercentage.PercentageHuidig


                            totaalExclusiefHoog += regel.PrijsExclusief
                        ElseIf regel.BtwPercentage.Omschrijving = "Overig" Then
                            totaalBtwOverig += regel.PrijsInclusief - regel.PrijsExclusief
                            btwPercentageOverig = regel.BtwPercentage.PercentageHuidig


                            totaalExclusiefOverig += regel.PrijsExclusief
                        ElseIf regel.BtwPercentage.Omschrijving = "Nul" Then
                            totaalBtwNul += regel.PrijsInclusief - regel.PrijsExclusief
                            btwPercentageNul = regel.BtwPercentage.PercentageHuidig


                            totaalExclusiefNul += regel.PrijsExclusief
                        End If
                    End If
                Next
            Next

            ' When no extra line set a band's rate, the rate valid on the invoice date (or the
            ' departure date if there is none) is taken from the first stored percentage with that
            ' description. If none exists, the result stays zero.
            If btwPercentageLaag = 0 Then
                btwPercentageLaag = btwPercentages.Where(Function(b) b.Omschrijving = "Laag").FirstOrDefault?.GeldigPercentage(If(reservering.Factuurdatum, reservering.Vertrekdatum))
            End If

            If btwPercentageHoog = 0 Then
                btwPercentageHoog = btwPercentages.Where(Function(b) b.Omschrijving = "Hoog").FirstOrDefault?.GeldigPercentage(If(reservering.Factuurdatum, reservering.Vertrekdatum))

            End If
            If btwPercentageOverig = 0 Then
                btwPercentageOverig = btwPercentages.Where(Function(b) b.Omschrijving = "Overig").FirstOrDefault?.GeldigPercentage(If(reservering.Factuurdatum, reservering.Vertrekdatum))
            End If

            ' Every row gets the same share of the extras. For example, 90 excl of extras over 3
            ' accommodations puts 30 on each row.
            For Each regel In regels
                regel.ExtraExclusief = totaalExclusiefTekomendeExtras / totaalAantalAccommodaties
                regel.ExtraBtwA = totaalBtwLaag / totaalAantalAccommodaties
                regel.ExtraBtwB = totaalBtwHoog / totaalAantalAccommodaties
                regel.ExtraBtwC = totaalBtwOverig / totaalAantalAccommodaties
                regel.ExtraBtwNul = 0D
                ' The Nul band is left out because its VAT is set to zero above.
                regel.ExtraInclusief = regel.ExtraExclusief + regel.ExtraBtwA + regel.ExtraBtwB + regel.ExtraBtwC


                regel.ExtraBtwPercentgeA = btwPercentageLaag
                regel.ExtraBtwPercentgeB = btwPercentageHoog
                regel.ExtraBtwPercentgeC = btwPercentageOverig


                regel.ExtraBtwPercentgeNul = 0D
                regel.ExtraGrondslagA = totaalExclusiefLaag / totaalAantalAccommodaties
                regel.ExtraGrondslagB = totaalExclusiefHoog / totaalAantalAccommodaties
                regel.ExtraGrondslagC = totaalExclusiefOverig / totaalAantalAccommodaties
                regel.ExtraGrondslagNul = totaalExclusiefNul / totaalAantalAccommodaties

                regel.Totaal = regel.HuurExclusief + regel.HuurBtw + regel.ExtraInclusief
                regel.ProvisiePercentage = reservering.ProvisiePercentage
                If tourOperatorControlsOwnBtw Then
                    regel.TouroperatorProvisiePercentage = reservering.TouroperatorProvisiePercentage
                    regel.TouroperatorProvisieBedrag = reservering.TouroperatorProvisieBedrag

                    If reservering.ProvisieIsBerekendExclusief Then

                        ' Total commission (reservation plus tour operator amount plus
                        ' extraProvisie) is spread over the rows in proportion to each row's rent
                        ' within overnachtingsPrijs. Totals of 100, 20 and 30 with a row of 400
                        ' out of 800 give 75. When overnachtingsPrijs is zero, each row gets the
                        ' full extraProvisie.
                        regel.Provisie = If(overnachtingsPrijs <> 0, (((reservering.ProvisieBedrag + reservering.TouroperatorProvisieBedrag)) + extraProvisie) * (regel.HuurExclusief / overnachtingsPrijs), extraProvisie)
                    Else


                        regel.Provisie = If(overnachtingsPrijs <> 0, (((reservering.ProvisieBedrag + reservering.TouroperatorProvisieBedrag)) + extraProvisie) * (regel.HuurInclusief / overnachtingsPrijs), extraProvisie)
                    End If
                Else
                    regel.TouroperatorProvisiePercentage = 0D
                    regel.TouroperatorProvisieBedrag = 0D
                    ' Same apportioning without the tour operator amount, which is zeroed on the
                    ' row.
                    If reservering.ProvisieIsBerekendExclusief Then
                        regel.Provisie = If(overnachtingsPrijs <> 0, (reservering.ProvisieBedrag + extraProvisie) * (regel.HuurExclusief / overnachtingsPrijs), extraProvisie)
                    Else
                        regel.Provisie = If(overnachtingsPrijs <> 0, (reservering.ProvisieBedrag + extraProvisie) * (regel.HuurInclusief / overnachtingsPrijs), extraProvisie)
                    End If
                End If


                ' With this setting the commission is treated as exclusive and VAT is added on top
                ' at the rate valid on vanaf. For example, 75 at 21% gives 15.75 VAT and 90.75
                ' inclusive. Otherwise VAT is extracted from an inclusive amount: 121 at 21% gives
                ' 21 VAT and 100 exclusive. Both are rounded to two decimals, halves away from
                ' zero.
                If instelling.BerekendeProvisieIsExclusiefBtw = True Then
                    ' de provisie wordt in 3.0 verstaan exclusief BTW, daarbij wordt het de btw van het jaar waarin de verhuur is gestart genomen, waardoor het een ruimere periode kan beslaan
                    regel.ProvisieBtw = Math.Round(CDec(regel.Provisie * (1 + instelling.BtwPercentage1.GeldigPercentage(vanaf) / 100) - regel.Provisie), 2, MidpointRounding.AwayFromZero)
                    regel.ProvisieExclusiefBtw = regel.Provisie
                    regel.ProvisieInclusiefBtw = regel.Provisie + regel.ProvisieBtw
                Else
                    regel.ProvisieBtw = Math.Round(CDec((regel.Provisie / (100 + instelling.BtwPercentage1.GeldigPercentage(vanaf))) * instelling.BtwPercentage1.GeldigPercentage(vanaf)), 2, MidpointRounding.AwayFromZero)
                    regel.ProvisieExclusiefBtw = regel.Provisie - regel.ProvisieBtw
                    regel.ProvisieInclusiefBtw = regel.Provisie
                End If


            Next

            ' The pooled extras come first and the rows second.
            Return New Tuple(Of List(Of Extra), List(Of EindAfrekeningRegel))(geroundeExtras.Values.ToList, regels)
        Catch ex As Exception

            ' The original exception is kept as the inner exception, and the invoice number
            ' identifies which reservation failed.
            Throw New Exception($"fout bij verwerken reservering met factuurnummer: {reservering.Factuurnummer}, {ex.Message}", ex)

        End Try
    End Function


End Class
End Namespace
