' Recalculates the accommodation rows of the current reservation. For each accommodation row it
' sets VAT, applies automatic actions, chooses rateplans and an arrangement, and sets the row
' price and the prices of its sub rows. It then prices every possible rateplan for that row and
' calls the per-row calculation. Afterwards it deletes accommodation rows that have no
' accommodation, recalculates the whole reservation, and appends hidden, locked rows for linked
' accommodations. Date-keyed caches for actions, discounts and rateplans live in fields and
' persist between calls, and the guard flag keeps the method from running again while it is
' already running.
Imports Garrofen.Data.Models
Imports Garrofen.Shared

Namespace Controllers
Partial Public Class ReserveringBeheerController
    Inherits Observable(Of Garrofen.Data.Models.Reservering, ViewUpdateArgs)
    Implements IReserveringBeheerController, IDisposable

    ''' <summary>
    ''' A regelnummer of -1 (the default) prices every accommodation row; any other value prices
    ''' only the row with that Regelnummer.
    ''' </summary>
    Private Sub WerkAccommodatieRegelsBij(Optional ByVal regelnummer As Integer = -1)
        If varReservering.Geblokkeerd Then
            Throw New Exception(My.Resources.ControllerStrings.FactuurIsGeblokkeerdAccommodatieregelsMoge1)
        End If

        ' Calls made while the method is already running, for example from WijzigBtwInternal or
        ' BerekenRegel, end here; extra orders never recalculate accommodation rows.
        If DisableWerkAccommodatieRegelsBij OrElse _isExtraOrder Then
            Return
        End If

        ' The Finally block at the end resets this flag, so an exception inside the loop does not
        ' leave the method disabled.
        DisableWerkAccommodatieRegelsBij = True
        Try
            Dim index As Integer = -1
            Dim regel As ReserveringRegel
            Dim accommodation As Accommodatie
            ' Linked accommodation IDs gathered from all rows; the rows for them are only added
            ' after the whole loop and Bereken have run.
            Dim extraColumns As New List(Of String) 'Oa Rover module
            For index = 0 To varReservering.ReserveringRegel.Count - 1
                regel = varReservering.ReserveringRegel(index)
                If regel.RegelSoort <> RegelSoort.Accommodatie Then Continue For
                If Not regel.Accommodatie.HasValue Then Continue For
                ' The second argument is always True here, because non-accommodation rows were
                ' skipped just above.
                accommodation = GetAccommodationById(regel.Accommodatie.Value, regel.RegelSoort = RegelSoort.Accommodatie)
                If accommodation Is Nothing Then Continue For
                ' Commission is applied before the lock and regelnummer filters, so it runs for
                ' every accommodation row that has a known accommodation.
                CalcuateAndApplyCommission(regel.Accommodatie.Value)

                If Not regel.HideOnPrint AndAlso Not String.IsNullOrWhiteSpace(accommodation.LinkedAccommodations) Then
                    extraColumns.AddRange(accommodation.LinkedAccommodations.Split(CChar(",")).ToList())
                End If
                ' Locked rows are skipped unless BerekenGeblokkeerdeAccommodaties is set; rows
                ' that pass still go through the stricter lock check further down.
                If regel.Lock AndAlso Not BerekenGeblokkeerdeAccommodaties Then Continue For
                If regelnummer <> -1 AndAlso regelnummer <> regel.Regelnummer Then Continue For

                'Btw aanpassen
                If accommodation.BtwTarief.HasValue Then
                    WijzigBtwInternal(index, accommodation.BtwTarief.Value)
                Else
                    WijzigBtwInternal(index, GetInstellingen.BtwPercentageAccommodaties)
                End If

                If DisableBereken Then
                    Continue For
                End If

                'Datums van regel
                Dim vanaf As Date = If(regel.KostenVanaf, varReservering.Aankomstdatum)
                Dim totenmet As Date = If(regel.KostenTotEnMet, varReservering.Vertrekdatum)

                'Actie ophalen
                Dim currentAction As New List(Of Actie)
                ' Actions are fetched only for visible rows that have no actions yet, or once an
                ' earlier row had actions applied automatically; that flag is a field and stays
                ' True after it is first set.
                If Not regel.HideOnPrint AndAlso (regel.Acties.Count = 0 OrElse actieAutomatischToegepast) Then
                    ' The action cache is keyed by the hash of this tuple, so a repeated lookup
                    ' with the same accommodation, dates, booking date, guest counts and
                    ' touroperator skips the action controller.
                    Dim key = (regel.Accommodatie.Value, vanaf, totenmet, If(varReservering.Datum, DateTime.Now), If(varReservering.Baby, 0), If(varReservering.Kind, 0), If(varReservering.Senior, 0), varReservering.TouroperatorID.GetValueOrDefault())
                    If Not _GetActions.ContainsKey(key.GetHashCode()) Then
                        _GetActions.Add(key.GetHashCode(), _actionController.GetCurrentActionWithoutCoupon(regel.Accommodatie.Value, vanaf, totenmet, If(varReservering.Datum, DateTime.Now), If(varReservering.Baby, 0), If(varReservering.Kind, 0), If(varReservering.Senior, 0), varReservering.TouroperatorID.ToString()))
                    End If
                    currentAction = _GetActions(key.GetHashCode())
                    If currentAction.Count > 0 Then
                        WijzigActies(index, currentAction.Select(Function(a) a.ID).ToList())
                        actieAutomatischToegepast = True
                    Else
                        WijzigActies(index, New List(Of Integer))
                    End If
                End If

                ' Marked Unknown until the price calculation below sets the real status; rows that
                ' leave the loop at the next lock check keep Unknown.
                regel.PrijsStatus = Status.Unknown

                'Id's van geldige acties van regel opzoeken
                Dim currentRegelActions As New List(Of Actie)
                For Each acitieregel In regel.Acties
                    currentRegelActions.Add(GetAction(acitieregel.ActieID))
                Next

                ' Hidden locked rows are never priced, even with BerekenGeblokkeerdeAccommodaties,
                ' but their VAT and actions above have already been updated.
                If regel.Lock AndAlso (Not BerekenGeblokkeerdeAccommodaties OrElse regel.HideOnPrint) Then Continue For

                'Rateplan
                Dim monthAndYear As String = $"{vanaf:d}{totenmet:d}"
                Dim monthAndYear2 As String = $"{monthAndYear}{If(varReservering.Datum, DateTime.Now):d}"
                Dim monthAndYear3 As String = $"{monthAndYear}{accommodation.ID}"

                ' The discount cache holds one entry only; it is refetched when the period or
                ' booking date differs from the previous row.
                If Not _GetCurrentDiscounts.Key = monthAndYear2 Then
                    _GetCurrentDiscounts = New KeyValuePair(Of String, List(Of Actie))(monthAndYear2, _actionController.GetCurrentDiscounts(vanaf, totenmet, If(varReservering.Datum, DateTime.Now)))
                End If

                If _GetCurrentRateplans.Any() Then
                    Dim rateplans = _GetCurrentRateplans.First()
                    ' All cached rateplans are dropped once a row has a different period, so the
                    ' cache only ever holds plans for one period across accommodations.
                    If Not rateplans.Key.StartsWith(monthAndYear) Then
                        _GetCurrentRateplans.Clear()
                    End If
                End If

                ' Rateplans already applied to any row are added to the offered plans, so they
                ' stay selectable even when the controller no longer returns them for this period.
                Dim newPlans As List(Of Integer) = Reservering.ReserveringRegel.Where(Function(r) r.ToegepasteRateplan.HasValue).Select(Function(r) r.ToegepasteRateplan.Value).ToList()
                If Not _GetCurrentRateplans.ContainsKey(monthAndYear3) Then
                    Dim currentPlans As IList(Of Garrofen.Data.Models.Rateplan) = _rateplanController.GetCurrentRateplans(vanaf, totenmet, accommodation.ID)
                    For Each selectStatement In newPlans
                        If Not currentPlans.Any(Function(x) x.ID = selectStatement) Then currentPlans.Add(_rateplanController.GetById(selectStatement))
                    Next
                    _GetCurrentRateplans.Add(monthAndYear3, currentPlans.ToList())
                Else
                    Dim currentIds As List(Of Integer) = _GetCurrentRateplans(monthAndYear3).Select(Function(r) r.ID).ToList()
                    newPlans = newPlans.Where(Function(s) Not currentIds.Contains(s)).ToList()
                    For Each selectStatement In newPlans
                        _GetCurrentRateplans(monthAndYear3).Add(_rateplanController.GetById(selectStatement))
                    Next
                End If

                Dim arrangement As Arrangement = Nothing
                ' Child rows of this row supply the arrangement; the first one whose PriceType is
                ' not an option wins. If all are options, the last child's arrangement remains
                ' selected.
                Dim subregels As List(Of ReserveringRegel) = varReservering.ReserveringRegel.Where(Function(r) r.Parent Is regel).ToList()
                If subregels IsNot Nothing AndAlso subregels.Count > 0 Then
                    For Each subregel As ReserveringRegel In subregels
                        arrangement = GetArrangement(subregel.ArrangementID.Value)
                        If arrangement.PriceType <> PriceType.optie Then
                            Exit For
                        End If
                    Next
                Else
                    arrangement = Nothing
                End If

                'Prijs ophalen en toegepaste acties van regel opzoeken
                Dim prices = _GetCurrentDiscounts.Value
                Dim currentrateplans As List(Of Garrofen.Data.Models.Rateplan) = _GetCurrentRateplans(monthAndYear3)
                ' The base price uses the first plan that needs no booking ahead (MinBookNightsBefore 0).
                Dim prijs = BepaalAccommodatiePrijs(regel, accommodation, vanaf, totenmet, currentRegelActions, prices.ToList(), currentrateplans, currentrateplans.FirstOrDefault(Function(r) r.MinBookNightsBefore = 0), arrangement)
                ' The unit price comes from the default plan; each plan is priced separately
                ' further down only to fill that plan's own figures.
                regel.EenheidPrijs = prijs.Prijs.Price

                'Sub-acties prijzen overzetten
                For Each actieregel As ReserveringRegelActie In regel.Acties
                    ' Action amounts are copied from the calculation; actions the price did not
                    ' use are set to 0.
                    Dim usedAction = prijs.Prijs.UsedActions.Where(Function(r) r.ID = actieregel.ActieID).FirstOrDefault()
                    If usedAction IsNot Nothing Then
                        actieregel.Bedrag = usedAction.ToegepasteKorting
                    Else
                        actieregel.Bedrag = 0
                    End If
                Next

                'subregels prijzen overzetten
                For Each add In varReservering.ReserveringRegel
                    ' The sub rows of this row, and of its parent, that point at the same
                    ' accommodation receive a unit price derived from the new row price.
                    If add Is regel OrElse add Is regel.Parent Then
                        If add.SubRegels Is Nothing Then add.SubRegels = New List(Of ReserveringRegel)
                        For Each subaccommodatie In add.SubRegels
                            If subaccommodatie.Accommodatie.GetValueOrDefault() = accommodation.ID Then
                                If arrangement IsNot Nothing AndAlso arrangement.PriceType = PriceType.inclusief Then
                                    ' With an inclusive arrangement, the prices of all extra-cost
                                    ' sub rows are deducted from the accommodation price, using
                                    ' inclusive or exclusive prices according to the setting.
                                    subaccommodatie.EenheidPrijs = prijs.Prijs.Price - add.SubRegels.Where(Function(r) r.Extrakosten.HasValue).Sum(Function(r) If(_settings.Value.PrijzenInclusiefBtw, r.PrijsInclusief, r.PrijsExclusief))
                                Else
                                    Dim inbegrepen As Decimal = 0
                                    ' Otherwise only extra costs marked as included in the rent
                                    ' are deducted; for example, a 700 row with a 50 included
                                    ' cleaning fee gives the sub row 650.
                                    inbegrepen = add.SubRegels.Where(Function(r) If(r.Extrakosten.HasValue, GetCostById(r.Extrakosten.Value).IngebrepenBijHuur = InbegrepenBijHuur.inbegrepen, False)).Sum(Function(r) If(_settings.Value.PrijzenInclusiefBtw, r.PrijsInclusief, r.PrijsExclusief))
                                    subaccommodatie.EenheidPrijs = regel.EenheidPrijs - inbegrepen
                                End If
                            End If
                        Next
                    End If
                Next

                regel.PrijsStatus = prijs.Status
                regel.Tag = prijs
                regel.Aantal = 1
                ' Whole calendar days between the dates; an arrival on the 1st and a departure on
                ' the 8th give 7 nights.
                regel.AantalNachten = DateDiff(DateInterval.Day, vanaf.Date, totenmet.Date)

                ' Only plans that need no booking ahead are offered; each is priced on its own so
                ' the user can compare them.
                regel.PossibleRateplans = _GetCurrentRateplans(monthAndYear3).Where(Function(r) r.MinBookNightsBefore = 0).ToList()
                For Each plan In regel.PossibleRateplans
                    Dim withPlan As PrijsStatus = BepaalAccommodatiePrijs(regel, accommodation, vanaf, totenmet, currentRegelActions, prices.ToList(), _GetCurrentRateplans(monthAndYear3), plan, arrangement)
                    If arrangement IsNot Nothing AndAlso arrangement.KortingHuur <> 0 Then
                        ' KortingHuur is a percentage off the plan price; for example, 500 with 10
                        ' gives 500 - 5 * 10 = 450.
                        plan.PriceAfterPlan = withPlan.Prijs.Price - withPlan.Prijs.Price / 100 * arrangement.KortingHuur
                    Else
                        plan.PriceAfterPlan = withPlan.Prijs.Price
                    End If

                    'Extra price...
                    plan.ExtraCostPrice = 0
                    ' Extra rows added automatically for a rateplan and child rows are left out,
                    ' so the plan's own costs below are not counted twice.
                    For Each extraRow In varReservering.ReserveringRegel.Where(Function(r) r.RegelSoort = RegelSoort.Extra AndAlso r.Calculation <> AutoCostAddedForRateplan AndAlso r.Parent Is Nothing)
                        plan.ExtraCostPrice += extraRow.PrijsInclusief
                    Next
                    For Each extraRow In varReservering.InformationalReservationLines
                        plan.ExtraCostPrice += extraRow.PrijsInclusief
                    Next
                    For Each cost In plan.Costs
                        Dim extraCost As ExtraKosten = GetCostById(cost.CostID)
                        ' The quantity is based on the nights of the whole reservation, not on
                        ' this row's own cost period.
                        Dim amount As Integer = ExtraCostHelper.DetermineAmount(extraCost.AantalCorrectie, CInt(DateDiff(DateInterval.Day, varReservering.Aankomstdatum.Date, varReservering.Vertrekdatum.Date)), varReservering.AantalPersonen, varReservering.Volwassen, varReservering.Baby, varReservering.Kind, varReservering.Jongeren, varReservering.Senior, varReservering.Huisdier, extraCost.PrijsSoort, extraCost.Leeftijdgroepen, extraCost.Xdagen, extraCost.XdagenFirstDay, extraCost.XdagenSecondDay)
                        plan.ExtraCostPrice += amount * BepaalPrijsVoorExtraKosten(GetCostById(cost.CostID), Nothing, regel.Accommodatie, -1).GetValueOrDefault()
                    Next

                    'Used actions...
                    plan.UsedActions = New List(Of (Integer, Decimal))
                    For Each usedAction In withPlan.Prijs.UsedActions
                        plan.UsedActions.Add((usedAction.ID, usedAction.ToegepasteKorting))
                    Next

                    ' Records which accommodation these plan figures were calculated for, since
                    ' the cached plan objects are shared between rows.
                    plan.ForAccommodation = regel.Accommodatie
                Next


                'Calculation aanpassen
                WijzigCalculation(index)

                'Regel berekenen
                BerekenRegel(index)
            Next

            'Check rijen zonder accommodatie
            If DisableBereken Then Return
            ' This query is lazy, so Count and each indexed access re-evaluate it against the
            ' current rows; walking from the end means a removal does not shift the rows still to
            ' visit.
            Dim emptyAccommodationRows = varReservering.ReserveringRegel.Where(Function(r) r.RegelSoort = RegelSoort.Accommodatie AndAlso r.Accommodatie Is Nothing)
            For i As Integer = emptyAccommodationRows.Count - 1 To 0 Step -1
                Dim rowIndex = varReservering.ReserveringRegel.IndexOf(emptyAccommodationRows(i))
                If rowIndex < 0 Then Continue For
                ' The link to the reservation is cleared and the row is marked deleted in the unit
                ' of work. It is removed from the collection only if it is still present there.
                varReservering.ReserveringRegel(rowIndex).Reservering1 = Nothing
                Dim reserveringRegel = varReservering.ReserveringRegel(rowIndex)
                _UnitOfWork.ReserveringRegel.Delete(reserveringRegel)
                If varReservering.ReserveringRegel.Contains(reserveringRegel) Then
                    varReservering.ReserveringRegel.Remove(reserveringRegel)
                End If
            Next

            ' The totals are recalculated once the accommodation rows are priced and the empty
            ' rows are gone, before the linked rows are added.
            Bereken()

            'Create columns from OA Rover functionality
            For Each c In extraColumns
                ' Empty entries come from strings such as "12,,14" or a trailing comma; linked
                ' accommodations that already have a row are not added again.
                If c = "" Then Continue For
                If varReservering.ReserveringRegel.Any(Function(r) r.Accommodatie.GetValueOrDefault = CInt(c)) Then Continue For

                Try
                    ' Blocks price calculation while the new row is being filled in; the Finally
                    ' block always sets the flag back to False, whatever its value was before.
                    DisableBereken = True
                    Dim newRow As New ReserveringRegel
                    varReservering.ReserveringRegel.Add(newRow)
                    newRow.Accommodatie = CInt(c)
                    newRow.Autoregel = True
                    newRow.RegelSoort = Garrofen.Data.Models.RegelSoort.Accommodatie
                    newRow.Percentage = 1

                    ' All rows are renumbered from 0 in collection order, so Regelnummer matches
                    ' the index that LockRow and later regelnummer filters use.
                    For x As Integer = 0 To varReservering.ReserveringRegel.Count - 1
                        varReservering.ReserveringRegel(x).Regelnummer = x
                    Next

                    Dim newIndex As Integer = varReservering.ReserveringRegel.IndexOf(newRow)
                    LockRow(newIndex, True)
                    ' Linked rows are locked and hidden, so later runs of this method still apply
                    ' their VAT and actions but skip their pricing.
                    varReservering.ReserveringRegel(newIndex).HideOnPrint = True
                Finally
                    DisableBereken = False
                End Try
            Next
        Finally
            DisableWerkAccommodatieRegelsBij = False
        End Try
    End Sub

End Class
End Namespace
