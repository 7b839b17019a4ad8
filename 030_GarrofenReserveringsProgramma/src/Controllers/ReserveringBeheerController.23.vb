' Prices one accommodation line of a reservation by collecting its booking-table rows, actions,
' discounts and rateplans, turning them into the shared pricing types and passing them to
' PriceCalculator. BepaalAccommodatiePrijs is the entry point. It first checks a result cache
' keyed on every price input, then takes rows either from the arrangement's table or from the
' accommodation list controller, each through its own memo dictionary. An arrangement priced as
' Arrangement or ArrangementAccom empties the action and discount lists and can zero the chosen
' rateplan's surcharges before conversion, so the order of steps matters. The result, whether
' priced or unknown, is cached before it is returned.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Data.Repositories
Imports Garrofen.Models.Interfaces
Imports Garrofen.Shared
Imports Garrofen.Business.Builder
Imports ServiceStack


Namespace Controllers
Partial Public Class ReserveringBeheerController
    Inherits Observable(Of Reservering, ViewUpdateArgs)
    Implements IReserveringBeheerController, IDisposable

    ''' <summary>
    ''' Shortcut to the settings instance held behind _settings, read through Value on each access.
    ''' </summary>
    Private ReadOnly Property GetInstellingen As InstellingBase
        Get
            Return _settings.Value
        End Get
    End Property


    ''' <summary>
    ''' Returns the arrangement's rows that lie inside the stay (start on or after arrival and end
    ''' on or before departure), plus any row that starts on the departure date, memoized per day
    ''' pair and id. The key uses Date.Ticks, so arrivals at 10:00 and at 15:00 on the same day
    ''' share one entry.
    ''' </summary>
    Private Function GetBoekingsTabelArrangement(aankomst As Date, vertrek As Date, id As Integer) As List(Of Boekingstabel)
        Dim cacheKey As String = $"{aankomst.Date.Ticks}:{vertrek.Date.Ticks}:{id}"
        If Not _cachedBoekingsTabelArr.ContainsKey(cacheKey) Then
            ' AndAlso binds tighter than OrElse, so the date test reads (inside stay) OrElse
            ' (starts on departure), and both halves still require the arrangement id. ToList
            ' fills the list once, so later hits reuse those rows without querying again.
            _cachedBoekingsTabelArr.Add(cacheKey, _UnitOfWork.Boekingstabel.FindWhere(Function(b) b.ArrangementID.Value = id AndAlso (b.Datum >= aankomst.Date AndAlso b.EindDatum <= vertrek.Date OrElse b.Datum = vertrek.Date)).ToList)
        End If
        Return _cachedBoekingsTabelArr.Item(cacheKey)
    End Function

    ''' <summary>
    ''' Same memo pattern for the accommodation's own table, kept in a separate dictionary so an
    ''' accommodation and an arrangement with the same numeric id never share an entry. The rows
    ''' come from _accommodatieLijstController.GetBoekingTabel.
    ''' </summary>
    Private Function GetBoekingsTabel(aankomst As Date, vertrek As Date, id As Integer) As List(Of Boekingstabel)
        Dim cacheKey As String = $"{aankomst.Date.Ticks}:{vertrek.Date.Ticks}:{id}"
        If Not _cachedBoekingsTabel.ContainsKey(cacheKey) Then
            _cachedBoekingsTabel.Add(cacheKey, _accommodatieLijstController.GetBoekingTabel(aankomst.Date, vertrek.Date, id))
        End If
        Return _cachedBoekingsTabel.Item(cacheKey)
    End Function

    ''' <summary>
    ''' Persons are read from regel.Accommodatie, not from the accommodatie argument. The caller's
    ''' kortingen list and chosenRateplan object can be changed in place when an arrangement price
    ''' type applies.
    ''' </summary>
    Public Function BepaalAccommodatiePrijs(regel As Garrofen.Data.Models.ReserveringRegel,
                                            accommodatie As Garrofen.Data.Models.Accommodatie,
                                            aankomstdatum As Date, vertrekdatum As Date,
                                            acties As List(Of Garrofen.Data.Models.Actie),
                                            kortingen As List(Of Garrofen.Data.Models.Actie),
                                            possibleRateplans As List(Of Garrofen.Data.Models.Rateplan),
                                            chosenRateplan As Garrofen.Data.Models.Rateplan,
                                            chosenArrangement As Garrofen.Data.Models.Arrangement) As Garrofen.Data.Models.PrijsStatus Implements IReserveringBeheerController.BepaalAccommodatiePrijs

        ' GetPersons yields a five-part tuple, read below as adults, children, seniors, babies and
        ' extra beds, and its JSON form goes into the key.
        Dim persons = GetPersons(regel.Accommodatie)
        ' Every input that changes the price. ID lists keep their order, so the same actions in
        ' another order give another key, and Nothing gives a different key than an empty list.
        ' The tuple's text holds every element (ServiceStack.Text writes a tuple whose first
        ' element holds quotes as that element alone).
        Dim cacheKey = (persons.ToJson, accommodatie.ID, aankomstdatum, vertrekdatum,
                        If(acties Is Nothing, Nothing, acties.Select(Function(a) a.ID).ToJson),
                        If(kortingen Is Nothing, Nothing, kortingen.Select(Function(a) a.ID).ToJson),
                        If(possibleRateplans Is Nothing, Nothing, possibleRateplans.Select(Function(a) a.ID).ToJson),
                        (chosenRateplan?.ID, chosenArrangement?.ID)).ToString
        ' If this could be a multi peroid chosenrateplan chosenArrangement should not be part of the cachekey but must be taken into account when composing the boekingstable so no invalid rlans etc ar included

        If _accPrijsCache.ContainsKey(cacheKey) Then
            ' A hit skips all conversion and the calculator, including the list clearing and
            ' surcharge zeroing further down.
            Return _accPrijsCache.Item(cacheKey)
        End If

        Dim adults = persons.Item1
        Dim children = persons.Item2
        Dim seniors = persons.Item3
        Dim babies = persons.Item4
        Dim extraBeds = persons.Item5

        Dim prijsResultaat As New PrijsStatus

        ' Each action becomes a PriceAction carrying the prices of its first discount period.
        ' Soort 0 to 3 count as ActionType.Action and anything else as Discount, unlike kortingen
        ' below, where only 0 and 1 do. Convert.ToBoolean turns any nonzero Regelnummer into True
        ' for BedragenKorting.
        Dim actionsShared As New List(Of PriceAction)

        For Each huidigeActie In acties
            actionsShared.Add(New PriceAction With {.ID = huidigeActie.ID, .Naam = huidigeActie.Naam, .Vanaf = huidigeActie.Kortingperiode1.Vanaf, .TotEnMet = huidigeActie.Kortingperiode1.TotEnMet, .Dagprijs = huidigeActie.Kortingperiode1.Dagprijs, .Kortweekendprijs = huidigeActie.Kortingperiode1.Kortweekendprijs,
                      .KortweekendZaterdagPrijs = huidigeActie.Kortingperiode1.Prijs1, .MidweekLangPrijs = huidigeActie.Kortingperiode1.Prijs2, .Weekendprijs = huidigeActie.Kortingperiode1.Weekendprijs, .Weekprijs = huidigeActie.Kortingperiode1.Weekprijs, .Midweekprijs = huidigeActie.Kortingperiode1.Midweekprijs, .PeriodePrijs = huidigeActie.Kortingperiode1.PeriodePrijs, .Percentage = huidigeActie.Kortingperiode1.Percentage,
                      .AlleenOverVerblijfperiode = huidigeActie.AlleenOverVerblijfPeriode, .ArrivalDays = huidigeActie.Actiefdagen, .IsCumulative = huidigeActie.StaffelCumulatief, .BedragenKorting = Convert.ToBoolean(huidigeActie.Kortingperiode1.Regelnummer), .KortingBedrag = huidigeActie.Waarde,
                      .ActionType = If(huidigeActie.Soort = 0 OrElse huidigeActie.Soort = 1 OrElse huidigeActie.Soort = 2 OrElse huidigeActie.Soort = 3, ActionType.Action, ActionType.Discount), .QuantityDiscounts = huidigeActie.ActieStaffel.ConvertAll(AddressOf ConvertActionStaffel)})
        Next

        Dim boekingsTabel As List(Of Boekingstabel)
        ' An arrangement priced as Arrangement or ArrangementAccom takes its rows from the
        ' arrangement table and drops every action and discount. Other arrangements, and no
        ' arrangement at all, use the accommodation table.
        If chosenArrangement IsNot Nothing Then
            If chosenArrangement.PriceType = PriceType.Arrangement OrElse chosenArrangement.PriceType = PriceType.ArrangementAccom Then
                boekingsTabel = GetBoekingsTabelArrangement(aankomstdatum.Date, vertrekdatum.Date, chosenArrangement.ID)
                actionsShared.Clear()
                ' Clears the caller's own list. The cache key was built before this, so it still
                ' reflects the discounts that were passed in.
                kortingen.Clear()
                ' With a mandatory rateplan on the arrangement, every surcharge on chosenRateplan
                ' is set to zero on the object itself. This must come before sendChosenRateplan
                ' copies Toeslag below.
                If chosenArrangement.VerplichtRateplan IsNot Nothing Then chosenRateplan.Toeslag = 0D : chosenRateplan.ToeslagSingle = 0D : chosenRateplan.ToeslagTriple = 0D : chosenRateplan.ToeslagQuad = 0D : chosenRateplan.ToeslagExtraChild = 0D : chosenRateplan.ToeslagExtraPerson = 0D : chosenRateplan.ToeslagExtraSenior = 0D
            Else
                ' Jumps to the label so arrangements of other price types reuse the accommodation
                ' lookup.
                GoTo inViaGetBoekingsTabel
            End If
        Else
inViaGetBoekingsTabel:
            boekingsTabel = GetBoekingsTabel(aankomstdatum.Date, vertrekdatum.Date, accommodatie.ID)
        End If

        ' Copies each row field by field into the calculator's BoekTabel shape, so a new
        ' Boekingstabel column reaches the calculator only if it is mapped here.
        Dim sendBoekingsTabel = boekingsTabel.ConvertAll(Function(b) New BoekTabel() With {.AantalNachten = b.AantalNachten,
            .Datum = b.Datum,
            .EindDatum = b.EindDatum,
            .Prijs = b.PrijsWaarde,
            .PrijsId = b.PrijsID,
            .IsPrijsPerPersoon = b.IsPrijsPerPersoon,
            .MinimumAantalNachten = b.MinimumAantalNachten,
            .MaxAantalNachten = b.MaxStay,
            .IsAankomstDag = b.IsAankomstDag,
            .IsVertekDag = b.IsVertrekDag,
            .NoDiscount = b.NoDiscounts,
            .SingleStay = b.SingleStay,
            .TripleStay = b.TripleStay,
            .QuadStay = b.QuadStay,
            .ExtraBaby = b.ExtraBaby,
            .ExtraChild = b.ExtraChild,
            .ExtraPerson = b.ExtraPerson,
            .ExtraSenior = b.ExtraSenior})

        ' Discounts map like actions, except that only Soort 0 or 1 counts as Action. After an
        ' arrangement has cleared kortingen, this list is empty.
        Dim sendActions As List(Of PriceAction) = kortingen.ConvertAll(Function(a) New PriceAction With {.ID = a.ID, .Naam = a.Naam, .Vanaf = a.Kortingperiode1.Vanaf, .TotEnMet = a.Kortingperiode1.TotEnMet, .Dagprijs = a.Kortingperiode1.Dagprijs, .Kortweekendprijs = a.Kortingperiode1.Kortweekendprijs,
                      .KortweekendZaterdagPrijs = a.Kortingperiode1.Prijs1, .MidweekLangPrijs = a.Kortingperiode1.Prijs2, .Weekendprijs = a.Kortingperiode1.Weekendprijs, .Weekprijs = a.Kortingperiode1.Weekprijs, .Midweekprijs = a.Kortingperiode1.Midweekprijs, .PeriodePrijs = a.Kortingperiode1.PeriodePrijs, .Percentage = a.Kortingperiode1.Percentage,
                      .AlleenOverVerblijfperiode = a.AlleenOverVerblijfPeriode, .ArrivalDays = a.Actiefdagen,
                       .BedragenKorting = Convert.ToBoolean(a.Kortingperiode1.Regelnummer), .KortingBedrag = a.Waarde,
                      .ActionType = If(a.Soort = 0 OrElse a.Soort = 1, ActionType.Action, ActionType.Discount), .IsCumulative = a.StaffelCumulatief, .QuantityDiscounts = a.ActieStaffel.ConvertAll(AddressOf ConvertActionStaffel)})
        ' Each rateplan carries the price IDs it applies to. A Nothing list leaves this empty
        ' instead of failing.
        Dim sendRateplans As New List(Of Garrofen.Shared.Rateplan)
        If possibleRateplans IsNot Nothing Then
            For Each r In possibleRateplans
                sendRateplans.Add(New Garrofen.Shared.Rateplan With {.Name = r.Naam, .IsPercentage = r.IsPercentage, .Toeslag = r.Toeslag, .RateplanID = r.ID, .PriceIds = r.Prices.Select(Function(p) p.PriceID).ToList})
            Next
        End If

        Dim sendChosenRateplan As Garrofen.Shared.Rateplan = Nothing
        If chosenRateplan IsNot Nothing Then
            sendChosenRateplan = New Garrofen.Shared.Rateplan With {.Name = chosenRateplan.Naam,
                                                    .IsPercentage = chosenRateplan.IsPercentage,
                                                    .Toeslag = chosenRateplan.Toeslag,
                                                    .RateplanID = chosenRateplan.ID,
                                                    .PriceIds = chosenRateplan.Prices.Select(Function(p) p.PriceID).ToList}
        End If

        ' With CloseDeparturesIfNotArrivalDay on, a period whose rows contain no arrival day is
        ' emptied, so the calculator gets no rows to price.
        If _settingsOnline.Value.CloseDeparturesIfNotArrivalDay Then
            If Not sendBoekingsTabel.Any(Function(b) b.IsAankomstDag) Then
                ' No Arrival day in period remove all (should not be bookable)
                sendBoekingsTabel.Clear()
            End If
        End If

        ' An unset UseNewPricingFromArrival counts as Date.MaxValue, so pricing always runs. When
        ' it is set to day D, an arrival on D minus one is priced here and an arrival on D is not,
        ' so that stay keeps the default Prijs.
        If (_settings.Value.UseNewPricingFromArrival.GetValueOrDefault(Date.MaxValue) > aankomstdatum.Date) Then
            prijsResultaat.Prijs = PriceCalculator.BepaalAccommodatiePrijs(sendBoekingsTabel, aankomstdatum, vertrekdatum, adults, children, seniors, babies, extraBeds, actionsShared, sendActions, sendRateplans, sendChosenRateplan, _settingsOnline.Value.OnlyUseMinstayForArrivalDay, _settings.Value.RoundPricesTo)
        End If

        ' A zero price counts as unknown, so a free stay never gets Status.Normaal.
        If prijsResultaat.Prijs.Price <> 0 Then
            prijsResultaat.Status = Status.Normaal
        Else
            prijsResultaat.Status = Status.UnknownPrice
        End If
        ' Unknown results are cached as well, so the same inputs return UnknownPrice again without
        ' recalculating.
        _accPrijsCache.Add(cacheKey, prijsResultaat)

        Return prijsResultaat
    End Function

End Class
End Namespace
