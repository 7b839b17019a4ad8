' Works out guest counts and prices for a reservation and keeps each line's amounts and totals in
' step. GetPersons splits the party into adults, babies, children, youths and seniors.
' GetPricesWithoutRestrictions passes those counts to PriceCalculator once for each named price
' group of the booking table over a line's cost period, and can loosen the stay rules on those
' rows and commit them. BerekenRegel recalculates one line: it derives amounts including and
' excluding VAT through BerekenInExBtw, moves extra-cost lines to their minimum or maximum price
' type, then redoes arrangement prices, rent-included costs and totals, with notifications held
' back until it finishes. The Wijzig setters change one field of the current reservation and raise
' Notify so observers refresh.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Data.Interfaces
Imports Garrofen.Gateways
Imports Garrofen.Shared
Imports Z.EntityFramework.Plus

Namespace Controllers
    Partial Public Class ReserveringBeheerController
        Inherits Observable(Of Reservering, ViewUpdateArgs)
        Implements IReserveringBeheerController, IDisposable

        ''' <summary>
        ''' Returns (adults, babies, children, youths, seniors), built in three passes that each may
        ''' override the last. First the stored category counts are used, and adults are whatever
        ''' remains: AantalPersonen 5 with Baby 1, Kind 2 and no other counts gives adults 2. With
        ''' no reservation the default is 2 adults and no others.
        ''' </summary>
        Public Function GetPersons(accommodatieId As Integer) As (Integer, Integer, Integer, Integer, Integer) Implements IReserveringBeheerController.GetPersons
            Dim aantal As Integer
            Dim baby As Integer
            Dim kinderen As Integer
            Dim jongeren As Integer
            Dim senior As Integer

            If varReservering IsNot Nothing Then
                baby = If(varReservering.Baby, 0)
                kinderen = If(varReservering.Kind, 0)
                jongeren = If(varReservering.Jongeren, 0)
                senior = If(varReservering.Senior, 0)
                aantal = varReservering.AantalPersonen - baby - kinderen - senior - jongeren
            Else
                aantal = 2
                baby = 0
                kinderen = 0
                jongeren = 0
                senior = 0
            End If
            ' Counts the distinct accommodations that travellers are assigned to, treating 0 or no
            ' value as unassigned; travellers on 7, 7, 9 and none give 2.
            Dim aantalVrijeAcc = (From r In varReservering.ReserveringReiziger Where r.Accommodatie.GetValueOrDefault() <> 0 Select r.Accommodatie.GetValueOrDefault()).Distinct().Count()
            ' Counts only one accommodation's travellers, all as adults, when the party is spread
            ' over more than one accommodation and the requested one has travellers; with the
            ' example above, accommodation 9 gives 1 adult.
            If (accommodatieId > 0 AndAlso aantalVrijeAcc > 1) AndAlso varReservering.ReserveringReiziger.Any AndAlso varReservering.ReserveringReiziger.Any(Function(r) r.Accommodatie = accommodatieId) Then
                aantal = varReservering.ReserveringReiziger.Where(Function(r) r.Accommodatie = accommodatieId).Count
                baby = 0
                kinderen = 0
                senior = 0
                jongeren = 0
            End If

            ' When at least one traveller counts as a baby under the current settings, every
            ' category is counted again from the travellers. Adults are then derived from the
            ' reservation-wide AantalPersonen, which replaces any per-accommodation count from the
            ' step above.
            If varReservering.ReserveringReiziger.Any AndAlso varReservering.ReserveringReiziger.Any(Function(r) r.Baby(_settings.Value) = 1) Then
                baby = varReservering.ReserveringReiziger.Where(Function(r) r.Baby(_settings.Value) = 1).Count
                kinderen = varReservering.ReserveringReiziger.Where(Function(r) r.Kind(_settings.Value) = 1).Count
                jongeren = varReservering.ReserveringReiziger.Where(Function(r) r.Jongeren(_settings.Value) = 1).Count
                ' Seniors are recounted only when the settings define a senior threshold above 0;
                ' otherwise the value from the earlier passes stays.
                If _settings.Value.Senior > 0 Then
                    senior = varReservering.ReserveringReiziger.Where(Function(r) r.Senior(_settings.Value) = 1).Count
                End If
                aantal = varReservering.AantalPersonen - baby - kinderen - senior - jongeren
            End If

            Return (aantal, baby, kinderen, jongeren, senior)
        End Function

        ''' <summary>
        ''' Returns one price per price name for the line's accommodation. Each row is given fixed
        ''' limits (minimum 1 night, maximum 99, every day allowed for arrival and departure), so
        ''' the table's own stay rules do not block a price. When releaseprices is set, the rows
        ''' behind the result at position index are loosened in the database.
        ''' </summary>
        Public Function GetPricesWithoutRestrictions(regel As ReserveringRegel, Optional releaseprices As Boolean = False, Optional index As Integer = -1) As List(Of PriceResult) Implements IReserveringBeheerController.GetPricesWithoutRestrictions
            Dim personen As (Integer, Integer, Integer, Integer, Integer) = GetPersons(regel.Accommodatie)
            Dim aantal As Integer = personen.Item1
            Dim baby As Integer = personen.Item2
            Dim kinderen As Integer = personen.Item3
            Dim jongeren As Integer = personen.Item4
            Dim senior As Integer = personen.Item5

            Dim prijzen As New List(Of PriceResult)

            ' When the line has no cost period of its own, the reservation's arrival and departure
            ' dates are used, with the time part removed.
            Dim datumVanaf As Date = regel.KostenVanaf.GetValueOrDefault(varReservering.Aankomstdatum).Date
            Dim datumTot As Date = regel.KostenTotEnMet.GetValueOrDefault(varReservering.Vertrekdatum).Date
            ' Loads the enabled, non-deleted rows for this accommodation within the period that
            ' are not tied to an arrangement. Prijs is loaded with them because the grouping below
            ' reads its name.
            Dim tabelPrijzenLijst As List(Of Boekingstabel) = _UnitOfWork.Boekingstabel.IncludeOptimized(Function(b) b.Prijs).
                                              Where(
                                              Function(b) b.IsDeleted = Nothing AndAlso b.Uitgeschakeld = False AndAlso b.ArrangementID Is Nothing AndAlso b.Datum >= datumVanaf AndAlso b.Datum <= datumTot AndAlso b.AccommodatieID = regel.Accommodatie).ToList()


            ' Each price name is priced on its own, so a table holding several rates for the same
            ' dates gives several results.
            For Each prijsGroup2 In tabelPrijzenLijst.GroupBy(Function(b) b.Prijs.Naam)
                Dim groep = prijsGroup2.ToList
                ' Copies the price and the occupancy surcharges from each row, but uses the fixed
                ' permissive stay limits instead of the row's own.
                Dim tabellen = groep.ConvertAll(Function(b) New BoekTabel With {
                    .AantalNachten = b.AantalNachten,
                    .Datum = b.Datum,
                    .EindDatum = b.EindDatum,
                    .Prijs = b.PrijsWaarde,
                    .PrijsId = b.PrijsID,
                    .IsPrijsPerPersoon = b.IsPrijsPerPersoon,
                    .MinimumAantalNachten = 1,
                    .MaxAantalNachten = 99,
                    .IsAankomstDag = True,
                    .IsVertekDag = True,
                    .NoDiscount = b.NoDiscounts,
                    .SingleStay = b.SingleStay,
                    .TripleStay = b.TripleStay,
                    .QuadStay = b.QuadStay,
                    .ExtraBaby = b.ExtraBaby,
                    .ExtraChild = b.ExtraChild,
                    .ExtraPerson = b.ExtraPerson,
                    .ExtraSenior = b.ExtraSenior
                })
                ' Rounding follows the settings, and the four unset arguments are left as Nothing.
                Dim prijsAcc As PriceResult = PriceCalculator.BepaalAccommodatiePrijs(tabellen.ToList(), datumVanaf, datumTot, aantal, baby, kinderen, jongeren, senior, Nothing, Nothing, Nothing, Nothing, _settingsOnline.Value.OnlyUseMinstayForArrivalDay, _settings.Value.RoundPricesTo)
                ' Only positive prices are kept, so a result's position counts priced groups only.
                ' The index is compared before Add: if groups A (price 0), B (120) and C (90)
                ' occur, B is at position 0 and C at 1, and index 1 releases C's rows.
                If prijsAcc.Price > 0 Then
                    If releaseprices AndAlso prijzen.Count = index Then
                        For Each oldltab In groep
                            ' Releasing changes the stored rows themselves: minimum 1 night,
                            ' maximum nights and stay set to 0, and arrival and departure allowed.
                            ' The updates are queued here and saved by the Commit below.
                            oldltab.MinimumAantalNachten = 1
                            oldltab.MaxAantalNachten = 0
                            oldltab.MaxStay = 0
                            oldltab.IsAankomstDag = True
                            oldltab.IsVertrekDag = True

                            _UnitOfWork.Boekingstabel.Update(oldltab)
                        Next
                    End If
                    prijzen.Add(prijsAcc)
                End If
            Next
            ' If no single price name gave a positive price, all rows are priced together as one
            ' set. The list is still empty here, so rows are released only when index is 0.
            If prijzen.Count = 0 Then
                Dim ltabs = tabelPrijzenLijst.ToList
                Dim tabellen = ltabs.ConvertAll(Function(b) New BoekTabel With {
                    .AantalNachten = b.AantalNachten,
                    .Datum = b.Datum,
                    .EindDatum = b.EindDatum,
                    .Prijs = b.PrijsWaarde,
                    .PrijsId = b.PrijsID,
                    .IsPrijsPerPersoon = b.IsPrijsPerPersoon,
                    .MinimumAantalNachten = 1,
                    .MaxAantalNachten = 99,
                    .IsAankomstDag = True,
                    .IsVertekDag = True,
                    .NoDiscount = b.NoDiscounts,
                    .SingleStay = b.SingleStay,
                    .TripleStay = b.TripleStay,
                    .QuadStay = b.QuadStay,
                    .ExtraBaby = b.ExtraBaby,
                    .ExtraChild = b.ExtraChild,
                    .ExtraPerson = b.ExtraPerson,
                    .ExtraSenior = b.ExtraSenior
               })
                Dim prijsAcc As PriceResult = PriceCalculator.BepaalAccommodatiePrijs(tabellen.ToList(), datumVanaf, datumTot, aantal, baby, kinderen, jongeren, senior, Nothing, Nothing, Nothing, Nothing, _settingsOnline.Value.OnlyUseMinstayForArrivalDay, _settings.Value.RoundPricesTo)
                If prijsAcc.Price > 0 Then
                    If releaseprices AndAlso prijzen.Count = index Then
                        For Each oldltab In ltabs
                            oldltab.MinimumAantalNachten = 1
                            oldltab.MaxAantalNachten = 0
                            oldltab.MaxStay = 0
                            oldltab.IsAankomstDag = True
                            oldltab.IsVertrekDag = True

                            _UnitOfWork.Boekingstabel.Update(oldltab)
                        Next
                    End If
                    prijzen.Add(prijsAcc)
                End If
            End If
            ' Commits once after all updates, then clears both price caches so later lookups read
            ' the loosened rows.
            If releaseprices Then
                _UnitOfWork.Commit()
                _cachedBoekingsTabel.Clear()
                _accPrijsCache.Clear()
            End If
            Return prijzen
        End Function

        ''' <summary>
        ''' While True, BerekenRegel returns at once. BerekenRegel sets it itself around min/max
        ''' price changes, so the line recalculations those changes trigger do not run again.
        ''' </summary>
        Public Property DisableBerekenRegel As Boolean Implements IReserveringBeheerController.DisableBerekenRegel
            Get
                Return _DisableBerekenRegel
            End Get
            Set(value As Boolean)
                _DisableBerekenRegel = value
            End Set
        End Property

        Private Sub BerekenRegel(regelIndex As Integer, berekenArrangement As Boolean)
            ' The earlier DisableNotify value is restored in Finally rather than set to False, so
            ' a nested call does not switch notifications back on before its caller has finished.
            Dim lastDisable As Boolean = DisableNotify
            DisableNotify = True

            Try
                Dim regel = varReservering.ReserveringRegel(regelIndex)
                ' A blocked line is worked out only when blocked lines are to be recalculated too
                ' (Herberekenen answered Ja), as WerkAccommodatieRegelsBij prices it then.
                If DisableBerekenRegel OrElse (regel.Lock AndAlso Not BerekenGeblokkeerdeAccommodaties) Then Exit Sub
                Dim cost As ExtraKosten = Nothing
                If regel.Extrakosten IsNot Nothing Then
                    cost = GetCostById(regel.Extrakosten)
                End If
                ' Runs before the min/max checks so the line's amounts are current when those
                ' checks look at the line.
                BerekenInExBtw(regel)
                If cost IsNot Nothing Then
                    ' Only extra costs with a maximum or minimum price flag are adjusted. The
                    ' maximum is tested first, and the minimum only when the maximum is not
                    ' exceeded.
                    If cost.MaxPrijs OrElse cost.MinPrijs Then
                        If RegelValtBuitenMaximumWaarden(regel) Then
                            ' The flag blocks nested line recalculation while quantity and unit
                            ' price change. Finally recomputes the amounts and clears the flag
                            ' even if a step throws.
                            DisableBerekenRegel = True
                            Try
                                BepaalAantalVanPrijsSoort(regelIndex, cost.MaxSoort)
                                WijzigEenheidPrijsInternal(regelIndex, cost.PrijsInclusiefBtwMax)

                            Finally
                                BerekenInExBtw(regel)
                                DisableBerekenRegel = False
                            End Try
                        ElseIf RegelValtBuitenMinimumWaarden(regel) Then
                            DisableBerekenRegel = True
                            Try
                                BepaalAantalVanPrijsSoort(regelIndex, cost.MinSoort)
                                WijzigEenheidPrijsInternal(regelIndex, cost.PrijsInclusiefBtwMin)

                            Finally
                                BerekenInExBtw(regel)
                                DisableBerekenRegel = False
                            End Try
                        End If


                    End If
                End If

                ' The one-argument overload always passes True, so most callers also recompute the
                ' arrangement price.
                If berekenArrangement Then BerekenArrangementPrijs(varReservering)

                ' Costs included in the rent are merged into the rent lines whenever this cost is
                ' not marked as excluded.
                If cost IsNot Nothing AndAlso cost.IngebrepenBijHuur <> InbegrepenBijHuur.NietInbegrepen Then KostenInHuurSamenvoegen()

                ' A child line changes what its parent includes, so rent-included costs are worked
                ' out again before the totals.
                If regel.Parent IsNot Nothing Then KostenInHuurBerekenen()
                ' Totals come last so they reflect every change made above.
                BerekenTotalen()
            Finally
                DisableNotify = lastDisable
            End Try
        End Sub

        Private Sub BerekenRegel(regelIndex As Integer)
            BerekenRegel(regelIndex, True)
        End Sub

        ''' <summary>
        ''' Sets PrijsInclusief and PrijsExclusief from quantity, unit price, VAT rate and discount
        ''' percentage; arrangement and discount lines are left as they are. Accommodation lines use
        ''' Aantal (default 1). Other lines use Aantal × AantalNachten, with free items taken off
        ''' Aantal first: 4 items, 3 nights and 1 free item give (4−1)×3 = 9.
        ''' </summary>
        Public Sub BerekenInExBtw(mvrRegel As ReserveringRegel) Implements IReserveringBeheerController.BerekenInExBtw
            If mvrRegel.RegelSoort = RegelSoort.Arrangement OrElse mvrRegel.RegelSoort = RegelSoort.Korting Then Exit Sub
            Dim prijsIncBtw As Boolean = GetInstellingen.PrijzenInclusiefBtw
            Dim prijsExBtw As Decimal
            Dim prijsInBtw As Decimal
            Dim cost As ExtraKosten = Nothing
            Dim aantal As Decimal

            Dim cost2 As ExtraKosten = Nothing
            Dim subitem As ReserveringRegel
            Dim i As Integer

            If mvrRegel.Extrakosten IsNot Nothing Then
                cost = GetCostById(mvrRegel.Extrakosten)
            End If

            If mvrRegel.Accommodatie IsNot Nothing Then
                aantal = If(mvrRegel.Aantal, 1)
            Else
                aantal = (If(mvrRegel.Aantal, 1) * If(mvrRegel.AantalNachten, 1))
                If cost IsNot Nothing AndAlso cost.NumberOfFreeItems > 0 Then
                    aantal = (If(mvrRegel.Aantal, 1) - cost.NumberOfFreeItems) * ((If(mvrRegel.AantalNachten, 1)))
                End If
            End If
            ' The setting decides whether the unit price already includes VAT. With quantity 9,
            ' unit price 10 and 21% VAT included, the amounts are 90 including VAT and 90/1.21 ≈
            ' 74.38 excluding.
            If prijsIncBtw Then
                prijsInBtw = aantal * ((If(mvrRegel.EenheidPrijs, 0)))
                prijsExBtw = prijsInBtw / ((1 + (mvrRegel.Btw / 100)))
            Else
                prijsExBtw = aantal * ((If(mvrRegel.EenheidPrijs, 0)))
                prijsInBtw = prijsExBtw * ((1 + (mvrRegel.Btw / 100)))
            End If
            ' The discount is applied to both amounts before rounding. A 10% discount on the
            ' example gives 81 and about 66.94, rounded half away from zero to 2 decimals.
            prijsInBtw -= prijsInBtw / 100 * ((If(mvrRegel.Korting, 0)))
            prijsExBtw -= prijsExBtw / 100 * ((If(mvrRegel.Korting, 0)))
            mvrRegel.PrijsInclusief = Math.Round(prijsInBtw, 2, MidpointRounding.AwayFromZero)
            mvrRegel.PrijsExclusief = Math.Round(prijsExBtw, 2, MidpointRounding.AwayFromZero)
            ' Changing an accommodation line, or an extra cost counted in a rent percentage,
            ' changes the base for percentage-priced extra costs. Each unlocked line priced as a
            ' percentage of accommodation and arrangement prices gets a new unit price from its
            ' parent and is recalculated through BerekenRegel. The list is walked from the end,
            ' and each position is looked up with IndexOf.
            If mvrRegel.Accommodatie IsNot Nothing OrElse (mvrRegel.Extrakosten IsNot Nothing AndAlso cost.InHuurVoorPercentage) Then

                'Kosten in huur van percentages van prijzen van items in huur.
                For i = varReservering.ReserveringRegel.Count - 1 To 0 Step -1
                    subitem = varReservering.ReserveringRegel(i)
                    If subitem.Extrakosten IsNot Nothing Then
                        cost2 = GetCostById(subitem.Extrakosten)
                        If cost2.PrijsSoort = PrijsSoort.PercentageVanPrijsVanAccommodatieEnSpecifiekeArrangementen AndAlso subitem.Lock = False Then
                            WijzigEenheidPrijsInternal(varReservering.ReserveringRegel.IndexOf(subitem), BepaalPrijsVoorExtraKosten(cost2, subitem.Parent?.ArrangementID, subitem.Parent?.Accommodatie, varReservering.ReserveringRegel.IndexOf(subitem)))
                            BerekenRegel(varReservering.ReserveringRegel.IndexOf(subitem))
                        End If
                    End If
                Next
            End If

            ' A line under an arrangement changes the arrangement's total, so the arrangement
            ' price is worked out again.
            If mvrRegel.Parent IsNot Nothing AndAlso mvrRegel.Parent.RegelSoort = RegelSoort.Arrangement Then
                BerekenArrangementPrijs(varReservering)
            End If
        End Sub

        ''' <summary>
        ''' The pay-on-arrival amount changes the payment amounts, so those are recalculated before
        ''' observers are told; Notify gets True here, as in WijzigPaydatesLock.
        ''' </summary>
        Public Sub WijzigPayOnArrival(payOnArrival As Decimal) Implements IReserveringBeheerController.WijzigPayOnArrival
            varReservering.PayOnArrival = payOnArrival
            BerekenBetaalBedragen(varReservering)
            Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigPayOnArrival()", payOnArrival))
        End Sub

        ''' <summary>
        ''' Bound to the interface's WijzigPaymentLock member. It only stores the flag and notifies,
        ''' without recalculating anything.
        ''' </summary>
        Public Sub WijzigPaydatesLock([lock] As Boolean) Implements IReserveringBeheerController.WijzigPaymentLock
            varReservering.LockPaydates = [lock]
            Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigPaydatesLock()", [lock]))
        End Sub

        ''' <summary>
        ''' Each housekeeping setter stores its value and notifies with False, and none of them
        ''' recalculates prices or totals.
        ''' </summary>
        Public Sub WijzigHousekeeping3(v As Decimal) Implements IReserveringBeheerController.WijzigHousekeeping3
            varReservering.HouseKeeping3 = v
            Notify(varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigHousekeeping3()", v))
        End Sub

        Public Sub WijzigHousekeeping2(v As Decimal) Implements IReserveringBeheerController.WijzigHousekeeping2
            varReservering.HouseKeeping2 = v
            Notify(varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigHousekeeping2()", v))
        End Sub

        Public Sub WijzigHousekeeping4(v As Decimal) Implements IReserveringBeheerController.WijzigHousekeeping4
            varReservering.HouseKeeping4 = v
            Notify(varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigHousekeeping4()", v))
        End Sub

        Public Sub WijzigHousekeeping1(v As Decimal) Implements IReserveringBeheerController.WijzigHousekeeping1
            varReservering.HouseKeeping1 = v
            Notify(varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigHousekeeping1()", v))
        End Sub

        Public Sub WijzigHousekeeping5(v As Decimal) Implements IReserveringBeheerController.WijzigHousekeeping5
            varReservering.HouseKeeping5 = v
            Notify(varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigHousekeeping5()", v))
        End Sub

        ''' <summary>
        ''' The text setters follow the same pattern as the numeric housekeeping setters and store
        ''' the given text as it is.
        ''' </summary>
        Public Sub WijzigHousekeepingText(text As String) Implements IReserveringBeheerController.WijzigHousekeepingText
            varReservering.HouseKeepingText = text
            Notify(varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigHousekeepingText()", text))
        End Sub

        Public Sub WijzigHousekeepingText2(text As String) Implements IReserveringBeheerController.WijzigHousekeepingText2
            varReservering.HousekeepingText2 = text
            Notify(varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigHousekeepingText2()", text))
        End Sub

        Public Sub WijzigHousekeepingText3(text As String) Implements IReserveringBeheerController.WijzigHousekeepingText3
            varReservering.HousekeepingText3 = text
            Notify(varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigHousekeepingText3()", text))
        End Sub

        Public Sub WijzigHousekeepingText4(text As String) Implements IReserveringBeheerController.WijzigHousekeepingText4
            varReservering.HousekeepingText4 = text
            Notify(varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigHousekeepingText4()", text))
        End Sub

        Public Sub WijzigHousekeepingText5(text As String) Implements IReserveringBeheerController.WijzigHousekeepingText5
            varReservering.HousekeepingText5 = text
            Notify(varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigHousekeepingText5()", text))
        End Sub

    End Class
End Namespace
