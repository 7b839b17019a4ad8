' Edits one reservation's lines and works out prices for extra costs, accommodations and
' arrangements. The public Wijzig methods change a line and then call the pricing, discount and
' translation helpers, in that order. Notifications are held back while that runs, and observers
' get a single Notify at the end. All methods work on the shared varReservering and its
' ReserveringRegel list, and several of them depend on each line's Parent link to group lines
' under an arrangement.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Enums
Imports Garrofen.Shared
Imports DevExpress.Data.Extensions
Imports Z.EntityFramework.Plus

Namespace Controllers
Partial Public Class ReserveringBeheerController
    Inherits Observable(Of Reservering, ViewUpdateArgs)
    Implements IReserveringBeheerController, IDisposable


    ''' <summary>
    ''' Verdeelt de accommodatie EN Arrangement prijzen over date delen
    ''' </summary>
    ''' <param name="regel">De resrregel.</param>
    Public Sub SplitsAccommodatiePrijzen(ByVal regel As ReserveringRegel) Implements IReserveringBeheerController.SplitsAccommodatiePrijzen
        ' prevbt is the period currently being built, and parts collects the periods in date
        ' order.
        Dim prevbt As BoekTabel = Nothing
        Dim parts As New List(Of BoekTabel)
        If regel.Accommodatie IsNot Nothing AndAlso regel.Tag IsNot Nothing Then
            Dim ps = CType(regel.Tag, PrijsStatus)
            ' Sorts the shared UsedPriceParts list in place by Datum, so the price status on the
            ' line is reordered as well.
            Call ps.Prijs.UsedPriceParts.Sort(Function(a, b) a.Datum.CompareTo(b.Datum))
            For Each bt In ps.Prijs.UsedPriceParts
                ' Starts a new period when none exists yet or when the current one's PrijsId
                ' equals this part's. Otherwise the next line stretches the current period to this
                ' part's end date.
                If prevbt Is Nothing OrElse prevbt.PrijsId = bt.PrijsId Then
                    prevbt = New BoekTabel
                    prevbt.Datum = bt.Datum
                    prevbt.EindDatum = bt.EindDatum
                    parts.Add(prevbt)
                    Continue For
                End If
                prevbt.EindDatum = bt.EindDatum
            Next
        End If
    End Sub

    Public Sub WijzigAccommodatie(ByVal regelIndex As Integer, ByVal id As Integer?) Implements IReserveringBeheerController.WijzigAccommodatie
        ' Other lines tied to the previous accommodation are updated with the old and new id
        ' before this line changes.
        If varReservering.ReserveringRegel(regelIndex).Accommodatie.HasValue Then
            ChangeOtherAccommodationLines(varReservering.ReserveringRegel(regelIndex).Accommodatie, id)
        End If
        ' A Nothing id clears the accommodation and the description, then notifies immediately
        ' without any repricing.
        If Not id.HasValue Then
            varReservering.ReserveringRegel(regelIndex).Accommodatie = Nothing
            varReservering.ReserveringRegel(regelIndex).Omschrijving = ""
            Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigAccommodatie()", ""))
            Return
        End If
        ' Keeps the caller's earlier DisableNotify value and restores it in Finally, so a caller
        ' that had already turned notifications off keeps them off.
        Dim oudeDisableNotify As Boolean = DisableNotify
        DisableNotify = True
        Try
            Dim regel = varReservering.ReserveringRegel(regelIndex)
            regel.Accommodatie = id
            regel.Autoregel = True
            regel.RegelSoort = RegelSoort.Accommodatie
            ' Every line in the reservation, not just this one, moves its Regelnummer up by one.
            For Each r In varReservering.ReserveringRegel
                r.Regelnummer += 1
            Next
            WerkAccommodatieRegelsBij(-1)
            VoegAutoKostenRegelsToe(False)
            ' If the accommodation has its own arrival or departure time, only the clock part of
            ' the reservation date is replaced and seconds become zero. For example, an arrival at
            ' 10:30 with an accommodation time of 15:00 becomes 15:00:00 on the same day.
            Dim acc As Accommodatie = GetAccommodationById(regel.Accommodatie.Value, False)
            If acc.Aankomsttijd.HasValue Then
                If acc.Aankomsttijd.Value.Hour <> varReservering.Aankomstdatum.Hour OrElse acc.Aankomsttijd.Value.Minute <> varReservering.Aankomstdatum.Minute Then
                    varReservering.Aankomstdatum = New DateTime(varReservering.Aankomstdatum.Year, varReservering.Aankomstdatum.Month, varReservering.Aankomstdatum.Day, acc.Aankomsttijd.Value.Hour, acc.Aankomsttijd.Value.Minute, 0)
                End If
            End If
            If acc.Vertrektijd.HasValue Then
                If acc.Vertrektijd.Value.Hour <> varReservering.Vertrekdatum.Hour OrElse acc.Vertrektijd.Value.Minute <> varReservering.Vertrekdatum.Minute Then
                    varReservering.Vertrekdatum = New DateTime(varReservering.Vertrekdatum.Year, varReservering.Vertrekdatum.Month, varReservering.Vertrekdatum.Day, acc.Vertrektijd.Value.Hour, acc.Vertrektijd.Value.Minute, 0)
                End If
            End If
            If acc.Eigenaar.HasValue Then
                CalcuateAndApplyCommission(acc.ID)
            End If
            ' Uses IndexOf rather than regelIndex, so the line's current position is used even if
            ' the previous calls added lines.
            KortingVerwerken(varReservering.ReserveringRegel.IndexOf(regel))
            RegelsVertalen(varReservering.ReserveringRegel.IndexOf(regel))
            If regel.Parent IsNot Nothing Then
                ' The parent's ArrangementAccommodatieID is changed only if it already had a
                ' value.
                If regel.Parent.ArrangementAccommodatieID.HasValue Then
                    regel.Parent.ArrangementAccommodatieID = id
                End If
            End If
            AddRegelIfNeeded()
        Finally
            DisableNotify = oudeDisableNotify
        End Try
        Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigAccommodatie()", ""))
    End Sub

    Public Sub WijzigCode(ByVal regelIndex As Integer, ByVal kosten As ExtraKosten) Implements IReserveringBeheerController.WijzigCode
        ' An index outside the list does nothing at all and sends no notification.
        If varReservering.ReserveringRegel.IsValidIndex(regelIndex) Then
            ' A line holding an accommodation cannot take an extra-cost code, so the method throws
            ' with the row index in the message.
            If varReservering.ReserveringRegel(regelIndex).Accommodatie.HasValue Then
                Throw New Exception(String.Format(My.Resources.ControllerStrings.OpRegelX0StaatAlEenAccommodatie, regelIndex))
            End If
            If kosten Is Nothing Then
                varReservering.ReserveringRegel(regelIndex).Extrakosten = Nothing
                varReservering.ReserveringRegel(regelIndex).Omschrijving = ""
                Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigCode()", ""))
                Return
            End If
            varReservering.ReserveringRegel(regelIndex).Extrakosten = kosten.ID
            WijzigOmschrijvingViaExtraKostenCode(regelIndex, kosten)
            With kosten
                ' Quantity, unit price and VAT are set before the discount and BerekenRegel run,
                ' because those steps read them.
                BepaalAantalVanPrijsSoort(regelIndex, .PrijsSoort)
                WijzigEenheidPrijsInternal(regelIndex, BepaalPrijsVoorExtraKosten(kosten, varReservering.ReserveringRegel(regelIndex).Parent?.ArrangementID, varReservering.ReserveringRegel(regelIndex).Parent?.Accommodatie, regelIndex))
                WijzigBtwInternal(regelIndex, .BtwPercentage)
            End With
            KortingVerwerken(regelIndex)
            BerekenRegel(regelIndex)
            AddRegelIfNeeded()
            ProcessInformationalLines()
            Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigCode()", kosten.ID))
        End If
    End Sub

    ''' <summary>
    ''' The result starts from PrijsInclusiefBtw and is then adjusted in order by dated prices,
    ''' arrangement prices, percentage-of-rent and inherited discounts. It is finally rounded to 2
    ''' decimals.
    ''' </summary>
    Private Function BepaalPrijsVoorExtraKosten(ByVal extraKosten As ExtraKosten, ByVal arrangementId As Integer?, ByVal accId As Integer?, Optional ByVal currentRow As Integer = -1) As Decimal?
        Dim totaal As Decimal
        Dim prijs As Decimal = extraKosten.PrijsInclusiefBtw
        ' Prices are walked by VanafDatum, so a later matching period overrides an earlier one. A
        ' missing TotDatum counts as open-ended.
        Dim prijzen = From p In extraKosten.ExtraKostenPrijs Order By p.VanafDatum Select p
        For Each kostenPrijs In prijzen
            If kostenPrijs.VanafDatum.Date <= varReservering.Vertrekdatum.Date Then
                ' A TakePriceIfIntersects period wins whenever it overlaps the stay. For a stay
                ' from day 10 to day 17, a period starting on day 12 with no end qualifies.
                If varReservering.Aankomstdatum.Date < kostenPrijs.TotDatum.GetValueOrDefault(DateTime.MaxValue).Date AndAlso kostenPrijs.TakePriceIfIntersects Then
                    prijs = kostenPrijs.Prijs
                    Continue For
                End If
            End If
            ' Otherwise a period is taken only if it covers the arrival date, that is Vanaf <=
            ' arrival < Tot.
            If kostenPrijs.VanafDatum.Date <= varReservering.Aankomstdatum.Date Then
                If kostenPrijs.TotDatum.GetValueOrDefault(DateTime.MaxValue).Date > varReservering.Aankomstdatum.Date Then
                    prijs = kostenPrijs.Prijs
                End If
            End If
        Next
        If arrangementId.HasValue Then
            Dim arrangement As Arrangement = GetArrangement(arrangementId.Value)
            For Each arrangementKosten In arrangement.ArrangementExtraKosten
                If arrangementKosten.ExtraKosten = extraKosten.ID Then
                    ' A percentage entry reduces the running price, for example 80 with 25 gives
                    ' 80 - 0.8*25 = 60. A non-percentage entry replaces the price outright.
                    ' Several matching entries apply one after another.
                    If arrangementKosten.isPercentageDiscount Then
                        prijs -= prijs / 100D * arrangementKosten.Prijs
                    Else
                        prijs = arrangementKosten.Prijs
                    End If
                End If
            Next
        End If
        ' For PercentageVanHuur the price so far is read as a percentage of the rent total. With a
        ' total of 500 and a price of 10 the result is 50.
        If extraKosten.PrijsSoort = PrijsSoort.PercentageVanHuur Then
            For Each regel In varReservering.ReserveringRegel
                ' All lines count, unless the current row sits under an arrangement parent. In
                ' that case only lines sharing that same parent are summed.
                If currentRow < 0 OrElse varReservering.ReserveringRegel(currentRow).Parent Is Nothing OrElse varReservering.ReserveringRegel(currentRow).Parent.RegelSoort <> RegelSoort.Arrangement OrElse regel.Parent Is varReservering.ReserveringRegel(currentRow).Parent Then
                    If regel.Accommodatie.HasValue AndAlso regel.RegelSoort = RegelSoort.Accommodatie Then
                        totaal += If(extraKosten.BerekenenOverInclusief, regel.PrijsInclusief, regel.PrijsExclusief)
                    End If
                    If regel.Extrakosten.HasValue Then
                        ' Extra-cost lines are added to the base only when their cost is flagged
                        ' InHuurVoorPercentage. BerekenenOverInclusief picks the incl- or excl-VAT
                        ' amount.
                        If GetCostById(regel.Extrakosten.Value).InHuurVoorPercentage Then
                            totaal += If(extraKosten.BerekenenOverInclusief, regel.PrijsInclusief, regel.PrijsExclusief)
                        End If
                    End If
                End If
            Next
            prijs = totaal / 100D * prijs
        End If
        ' Takes over the arrangement's action discounts from the first line that has this cost
        ' under an arrangement parent. When accId is given, the parent's accommodation must match
        ' it.
        If extraKosten.KortingOvernemen Then
            For Each regel In varReservering.ReserveringRegel
                If regel.Extrakosten = extraKosten.ID AndAlso regel.Parent IsNot Nothing AndAlso regel.Parent.RegelSoort = RegelSoort.Arrangement Then
                    If accId.HasValue Then
                        If accId.Value <> regel.Parent.Accommodatie.Value Then
                            Continue For
                        End If
                    End If
                    Dim acties = regel.Parent.SubRegels.SelectMany(Function(s) s.Acties).ToList()
                    For Each regelActie In acties
                        Dim actie As Actie = GetAction(regelActie.ActieID)
                        ' Only actions whose first discount period has Regelnummer 0 are applied.
                        If actie.Kortingperiode1.Regelnummer = 0 Then
                            Dim percentage As Decimal = actie.Kortingperiode1.Percentage
                            If actie.AlleenOverVerblijfPeriode Then
                                Dim verblijfDagen As Integer = (varReservering.Vertrekdatum.Date - varReservering.Aankomstdatum.Date).Days
                                Dim kortingDagen As Integer = (New DateTime(Math.Min(varReservering.Vertrekdatum.Date.Ticks, actie.Kortingperiode1.TotEnMet.Date.Ticks)) - New DateTime(Math.Max(varReservering.Aankomstdatum.Date.Ticks, actie.Kortingperiode1.Vanaf.Date.Ticks))).Days
                                ' Spreads the percentage over the stay. For example, 20% with a
                                ' 7-day stay and 2 overlapping discount days gives 20/7*2 ≈ 5.71%.
                                percentage = percentage / verblijfDagen * kortingDagen
                            End If
                            prijs -= prijs / 100D * percentage
                        End If
                    Next
                    ' Stops after the first matching line, so discounts are inherited once.
                    Exit For
                End If
            Next
        End If
        ' AwayFromZero rounds 12.345 to 12.35.
        Return Decimal.Round(prijs, 2, MidpointRounding.AwayFromZero)
    End Function

    Private Function GetTotaalAantalObjecten() As Integer
        ' Counts object lines that have an accommodation and are not hidden on print.
        Return varReservering.ReserveringRegel.Where(Function(r) r.Accommodatie.HasValue AndAlso r.RegelSoort = RegelSoort.Object AndAlso Not r.HideOnPrint).Count()
    End Function

    Private Function GetTotaalAantalAccommodaties(ByVal extraKosten As ExtraKosten, ByVal regelindex As Integer) As Integer
        Dim accommodaties As List(Of Integer)
        Dim aantal As Integer
        ' Within an arrangement the count is always 1. Otherwise it is the number of lines whose
        ' accommodation is linked to this extra cost.
        If regelindex >= 0 AndAlso varReservering.ReserveringRegel(regelindex).Parent IsNot Nothing AndAlso varReservering.ReserveringRegel(regelindex).Parent.RegelSoort = RegelSoort.Arrangement Then
            aantal = 1
        Else
            accommodaties = extraKosten.AccommodatieKosten.Select(Function(a) a.Accommodatie).ToList()
            aantal = varReservering.ReserveringRegel.Where(Function(r) r.Accommodatie.HasValue AndAlso accommodaties.Contains(r.Accommodatie.Value)).Count()
        End If
        Return aantal
    End Function

    Private Function GetAantalForPerPersoon(ByVal regelIndex As Integer, ByVal prijsSoort As PrijsSoort, ByVal extrakosten As ExtraKosten) As Integer
        Dim aantal As Integer
        Dim vastAantal As Integer? = Nothing
        Dim correctie As Integer = 0
        Dim accommodatieId As Integer
        Dim volwassenen, kinderen, babys, overigen, senioren, totaal As Integer
        ' If any traveller arrives or leaves on a day other than the reservation's own dates, the
        ' count is fixed at 1 and no correction applies. AlwaysCalculateForFullStay turns this
        ' off.
        If Not extrakosten.AlwaysCalculateForFullStay AndAlso varReservering.ReserveringReiziger.Any() AndAlso varReservering.ReserveringReiziger.Where(Function(r) r.Aankomst.GetValueOrDefault(varReservering.Aankomstdatum).Date <> varReservering.Aankomstdatum.Date OrElse r.Vertrek.GetValueOrDefault(varReservering.Vertrekdatum).Date <> varReservering.Vertrekdatum.Date).Any() Then
            vastAantal = 1
        Else
            correctie = extrakosten.AantalCorrectie.GetValueOrDefault(0)
        End If
        If varReservering.ReserveringRegel(regelIndex).Parent IsNot Nothing Then
            ' Takes the parent's accommodation, or else its ArrangementAccommodatieID, or else 0.
            ' A line without a parent also uses 0.
            accommodatieId = varReservering.ReserveringRegel(regelIndex).Parent.Accommodatie.GetValueOrDefault(varReservering.ReserveringRegel(regelIndex).Parent.ArrangementAccommodatieID.GetValueOrDefault())
        End If
        Dim personen = GetPersons(accommodatieId)
        ' GetPersons returns counts in the order adults, children, babies, others and seniors.
        volwassenen = personen.Item1
        kinderen = personen.Item2
        babys = personen.Item3
        overigen = personen.Item4
        senioren = personen.Item5
        totaal = volwassenen + kinderen + babys + overigen + senioren
        ' totaal is narrowed to the flagged age groups, with the Jongere flag counting the others
        ' group. Only the per-person cases read totaal, while per-group cases always use the raw
        ' group counts.
        If extrakosten.Leeftijdgroepen <> LeeftijdGroep.Alle Then
            totaal = 0
            If (extrakosten.Leeftijdgroepen And LeeftijdGroep.Kind) = LeeftijdGroep.Kind Then
                totaal += kinderen
            End If
            If (extrakosten.Leeftijdgroepen And LeeftijdGroep.Baby) = LeeftijdGroep.Baby Then
                totaal += babys
            End If
            If (extrakosten.Leeftijdgroepen And LeeftijdGroep.Jongere) = LeeftijdGroep.Jongere Then
                totaal += overigen
            End If
            If (extrakosten.Leeftijdgroepen And LeeftijdGroep.Volwassene) = LeeftijdGroep.Volwassene Then
                totaal += volwassenen
            End If
            If (extrakosten.Leeftijdgroepen And LeeftijdGroep.Senior) = LeeftijdGroep.Senior Then
                totaal += senioren
            End If
        End If
        Select Case prijsSoort
            Case PrijsSoort.PerSeniorPerWeek
                ' The per-week and per-day cases give 0 unless the group count plus correction is
                ' positive, and then use vastAantal if it is set. For example, 2 adults with a
                ' correction of -1 give 1.
                If senioren + correctie > 0 Then
                    aantal = vastAantal.GetValueOrDefault(senioren) + correctie
                End If
            Case PrijsSoort.PerKindPerWeek
                If kinderen + correctie > 0 Then
                    aantal = vastAantal.GetValueOrDefault(kinderen) + correctie
                End If
            Case PrijsSoort.PerBabyPerWeek
                If babys + correctie > 0 Then
                    aantal = vastAantal.GetValueOrDefault(babys) + correctie
                End If
            Case PrijsSoort.PerVolwassenePerWeek
                If volwassenen + correctie > 0 Then
                    aantal = vastAantal.GetValueOrDefault(volwassenen) + correctie
                End If
            Case PrijsSoort.PerPersoonPerWeek
                If totaal + correctie > 0 Then
                    aantal = vastAantal.GetValueOrDefault(totaal) + correctie
                End If
            Case PrijsSoort.PerSeniorPerDag
                If senioren + correctie > 0 Then
                    aantal = vastAantal.GetValueOrDefault(senioren) + correctie
                End If
            Case PrijsSoort.PerSenior
                ' The flat per-group cases add the correction with no check, so a large negative
                ' correction gives a negative count.
                aantal = senioren + correctie
            Case PrijsSoort.PerKindPerDag
                If kinderen + correctie > 0 Then
                    aantal = vastAantal.GetValueOrDefault(kinderen) + correctie
                End If
            Case PrijsSoort.PerBabyPerDag
                If babys + correctie > 0 Then
                    aantal = vastAantal.GetValueOrDefault(babys) + correctie
                End If
            Case PrijsSoort.PerVolwassenePerDag
                If volwassenen + correctie > 0 Then
                    aantal = vastAantal.GetValueOrDefault(volwassenen) + correctie
                End If
            Case PrijsSoort.PerKind
                aantal = kinderen + correctie
            Case PrijsSoort.PerBaby
                aantal = babys + correctie
            Case PrijsSoort.PerVolwassene
                aantal = volwassenen + correctie
            Case PrijsSoort.PerPesoonPerDag
                If totaal + correctie > 0 Then
                    aantal = vastAantal.GetValueOrDefault(totaal) + correctie
                End If
            Case PrijsSoort.PerPersoon
                aantal = totaal + correctie
        End Select
        Return aantal
    End Function

    Public Function CanCombineArrangement(ByVal checkedItems As List(Of ArrangementAccommodatie), ByVal arrangementToAdd As ArrangementAccommodatie) As Boolean Implements IReserveringBeheerController.CanCombineArrangement
        Dim nieuwArrangement As Arrangement = GetArrangement(arrangementToAdd.Arrangement)
        Dim arrangementen As New List(Of Arrangement)
        Dim result As Boolean
        ' Only checked arrangements on the same accommodation as the new one are compared. With
        ' none, the result stays True.
        For Each item In checkedItems
            If item.Accommodatie = arrangementToAdd.Accommodatie Then
                arrangementen.Add(GetArrangement(item.Arrangement))
            End If
        Next
        result = True
        For Each bestaand In arrangementen
            Dim kostenIds = bestaand.ArrangementExtraKosten.Select(Function(a) a.ExtraKosten).ToList()
            Dim nieuweKostenIds = nieuwArrangement.ArrangementExtraKosten.Select(Function(a) a.ExtraKosten).ToList()
            ' The pair may not both include the accommodation, and at least one must have
            ' PriceType Normal. Any Normal one must have KortingHuur 0, and the two may not share
            ' an extra-cost id.
            result = result AndAlso (Not bestaand.IsAccommodationIncluded OrElse Not nieuwArrangement.IsAccommodationIncluded) AndAlso (bestaand.PriceType = PriceType.Normal OrElse nieuwArrangement.PriceType = PriceType.Normal) AndAlso (bestaand.PriceType <> PriceType.Normal OrElse bestaand.KortingHuur = 0D) AndAlso (nieuwArrangement.PriceType <> PriceType.Normal OrElse nieuwArrangement.KortingHuur = 0D) AndAlso Not kostenIds.Any(Function(x) nieuweKostenIds.Contains(x))
        Next
        Return result
    End Function

End Class
End Namespace
