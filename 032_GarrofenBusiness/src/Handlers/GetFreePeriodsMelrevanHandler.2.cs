/*
 * Prices the extra costs of one candidate booking period and checks whether a departure day may be
 * offered. AddExtraCosts works from the record's accommodation, the request's guest counts and the
 * partial class's shared lookups (_CostsPerAccommodation, _Costs, _AllCosts, _timeprovider). It
 * collects the matching cost definitions, removes duplicates and orders them so percentage costs
 * come last. It then writes each priced cost into record.Costs, TotalCostPrice or the
 * included-cost totals, and an arrangement priced per arrangement adds one combined cost. GetPrice
 * reads those same record totals to work out percentage costs, which is why the ordering in
 * AddExtraCosts matters.
 */
namespace Garrofen.Business.Handlers
{
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using System.Threading.Tasks;
    using Garrofen.Business.Helpers;
    using Garrofen.Business.Helpers.MoreLinq;
    using Garrofen.Business.Requests;
    using Garrofen.Data.Models;
    using Rateplan = Garrofen.Data.Models.Rateplan;
    using Garrofen.Messaging.Interfaces;
    using Garrofen.Shared;
    using Garrofen.Shared.Interfaces;

    public partial class GetFreePeriodsMelrevanHandler : IHandleAsync<GetFreePeriodsMelrevanRequest, List<BoekingsTabelWithCost>>
    {
        /// <summary>
        /// Adds the extra costs for record and changes record.Costs, TotalCostPrice, PrijsWaarde,
        /// AmountIncludedCosts and AmountIncludedCostsWithRent in place, so it should run once per
        /// record.
        /// </summary>
        private async Task AddExtraCosts(BoekingsTabelWithCost record, GetFreePeriodsMelrevanRequest request, Arrangement arr, Rateplan plan, IEnumerable<AccommodatieKosten> allAccommodatieKosten)
        {
            // If there are CostsPerAccommodation for this accommodation
            List<ExtraKosten> extracosten = new List<ExtraKosten>();

            // Accommodation-specific cost rows take the place of the general list; only
            // accommodations without such rows fall back to _Costs.
            if (_CostsPerAccommodation.ContainsKey(record.AccommodatieID.Value))
            {
                List<AccommodatieKosten> costsPerAccommodation = _CostsPerAccommodation[record.AccommodatieID.Value];

                foreach (var cost in costsPerAccommodation)
                {
                    // Null guest counts in the request count as 0, and the reservation date is the
                    // current UTC time from the time provider.
                    var costConditionFields = new CostConditionFields()
                    {
                        ArrivalDate = record.Datum,
                        DepartureDate = record.EindDatum,
                        NumberOfAdults = request.Adults ?? 0,
                        NumberOfBabies = request.Babies ?? 0,
                        NumberOfChilds = request.Childs ?? 0,
                        NumberOfYouths = request.Youths ?? 0,
                        NumberOfNights = record.AantalNachten,
                        NumberOfPersons = request.NumberOfPersons ?? 0,
                        NumberOfPets = request.NumberOfPets ?? 0,
                        NumberOfSeniors = request.Seniors ?? 0,
                        ReservationDate = _timeprovider.UtcNow
                    };
                    // The check gets every row of this accommodation that shares the cost's
                    // ExtraKosten id, so a cost with several condition rows is judged on all of
                    // them together. Each row that passes adds the same definition again, and
                    // those repeats are removed after the rate plan costs are added.
                    bool compliesWithCondition = CostConditionHelper.CompliesWithCostCondition(costConditionFields, costsPerAccommodation.Where(a => a.ExtraKosten == cost.ExtraKosten).ToList());

                    if (compliesWithCondition)
                    {
                        extracosten.Add(cost.ExtraKosten1);
                    }
                }
            }
            else // There are no costs for this accommodations, use all the costs
            {
                // Assigns the shared list itself rather than a copy.
                extracosten = _Costs;
            }

            // If rateplan is defined, add the extra costs of rateplan
            if (plan != null && plan.Costs != null && plan.Costs.Any())
            {
                foreach (var cost in plan.Costs)
                {
                    // Looks up the full cost definition by the rate plan's CostID among all known
                    // costs.
                    var tmp = _AllCosts.Where(c => c.ID == cost.CostID).FirstOrDefault();
                    extracosten.Add(tmp);
                }
            }

            // The nr of items
            int amount = 0;
            decimal price = 0;
            decimal itemCost = 0;

            // Collapses costs found both per accommodation and through the rate plan to one entry
            // per ID, keeping the first.
            extracosten = extracosten.DistinctBy(k => k.ID).ToList();

            // Percentage costs last; otherwise costs that count as rent first
            extracosten.Sort((k1, k2) =>
            {
                // Sort key: percentage-of-rent costs map to Int32.MaxValue and all others to
                // Int32.MinValue. CompareTo then puts percentage costs last without any overflow
                // from subtracting.
                int compareVastOud = k1.PrijsSoort == PrijsSoort.PercentageVanHuur ? Int32.MaxValue : Int32.MinValue;
                int compareVastOudVergelijk = k2.PrijsSoort == PrijsSoort.PercentageVanHuur ? Int32.MaxValue : Int32.MinValue;
                int first = compareVastOud.CompareTo(compareVastOudVergelijk);

                if (first == 0)
                {
                    // Within the same group, true sorts before false, so costs counted as rent are
                    // priced first. A later percentage cost then finds them already in
                    // record.Costs or AmountIncludedCostsWithRent when GetPrice builds its rent
                    // base.
                    first = k2.InHuurVoorPercentage.CompareTo(k1.InHuurVoorPercentage);
                }

                return first;
            });

            foreach (var extraKosten in extracosten)
            {
                // With a fixed total arrangement price, costs that belong to the arrangement are
                // left out here.
                if(arr != null && arr.PriceType == PriceType.FixedTotalPrice && arr.ArrangementExtraKosten.Any(a => a.ExtraKosten == extraKosten.ID)) // If the arrangement has the extra kosten, skip
                {
                    continue;
                }

                // The arrival window excludes AankomstVanaf and includes AankomstTotEnMet, and a
                // missing bound leaves that side open. An arrival on exactly the AankomstVanaf day
                // is therefore not charged.
                if (record.Datum.Date > extraKosten.AankomstVanaf.GetValueOrDefault(DateTime.MinValue) && record.Datum.Date <= extraKosten.AankomstTotEnMet.GetValueOrDefault(DateTime.MaxValue))
                {
                    // Check if the arrival date is within the arrival period
                    amount = ExtraCostHelper.DetermineAmount(extraKosten.AantalCorrectie.GetValueOrDefault() - extraKosten.NumberOfFreeItems.GetValueOrDefault(), record.AantalNachten, request.NumberOfPersons, request.Adults, request.Babies, request.Childs, request.Youths, request.Seniors, request.NumberOfPets, extraKosten.PrijsSoort, extraKosten.Leeftijdgroepen, extraKosten.Xdagen, extraKosten.XdagenFirstDay, extraKosten.XdagenSecondDay);
                    // Amount is the number of units from DetermineAmount, using the correction
                    // minus the free items. itemCost is the unit price from GetPrice.
                    itemCost = GetPrice(extraKosten, record, request);

                    // The max and min checks get the full amount times unit price. If a limit
                    // applies, both the amount (counted by MaxSoort or MinSoort) and the unit
                    // price are replaced by the limit's values.
                    if (extraKosten.MaxPrijs && ExtraCostHelper.PriceIsHigherThanMaxValue(extraKosten.MaxSoort, extraKosten.Leeftijdgroepen, extraKosten.PrijsInclusiefBtwMax, record.AantalNachten, request.NumberOfPersons, request.Adults, request.Childs, request.Youths, request.Babies, request.Seniors, request.NumberOfPets, (decimal)amount * itemCost, extraKosten.Xdagen))
                    {
                        // Max value
                        amount = ExtraCostHelper.DetermineAmount(extraKosten.AantalCorrectie - extraKosten.NumberOfFreeItems.GetValueOrDefault(), record.AantalNachten, request.NumberOfPersons, request.Adults, request.Babies, request.Childs, request.Youths, request.Seniors, request.NumberOfPets, extraKosten.MaxSoort, extraKosten.Leeftijdgroepen, extraKosten.Xdagen, extraKosten.XdagenFirstDay, extraKosten.XdagenSecondDay);
                        itemCost = extraKosten.PrijsInclusiefBtwMax;
                    }
                    else if (extraKosten.MinPrijs && ExtraCostHelper.PriceIsLowerThanMinValue(extraKosten.MinSoort, extraKosten.Leeftijdgroepen, extraKosten.PrijsInclusiefBtwMin, record.AantalNachten, request.NumberOfPersons, request.Adults, request.Childs, request.Youths, request.Babies, request.Seniors, request.NumberOfPets, (decimal)amount * itemCost, extraKosten.Xdagen))
                    {
                        // Min value
                        amount = ExtraCostHelper.DetermineAmount(extraKosten.AantalCorrectie - extraKosten.NumberOfFreeItems.GetValueOrDefault(), record.AantalNachten, request.NumberOfPersons, request.Adults, request.Babies, request.Childs, request.Youths, request.Seniors, request.NumberOfPets, extraKosten.MinSoort, extraKosten.Leeftijdgroepen, extraKosten.Xdagen, extraKosten.XdagenFirstDay, extraKosten.XdagenSecondDay);
                        itemCost = extraKosten.PrijsInclusiefBtwMin;
                    }

                    // A zero price or a non-positive amount adds nothing, so free items that cover
                    // the whole correction drop the cost.
                    if (itemCost != Decimal.Zero && amount > 0)
                    {
                        // Get the price for this extraKosten
                        price = (decimal)amount * itemCost;

                        // Example: 3 units at 12.50 give price 37.50. If the cost is not included
                        // in the rent, it becomes a separate Cost and is added to TotalCostPrice.
                        if (extraKosten.IngebrepenBijHuur == InbegrepenBijHuur.NietInbegrepen)
                        {
                            // Add the price
                            var cost = new Cost() { CostId = extraKosten.ID, Price = price, IsRent = extraKosten.InHuurVoorPercentage };
                            record.Costs.Add(cost);
                            record.TotalCostPrice += cost.Price;
                        }
                        else if (extraKosten.IngebrepenBijHuur == InbegrepenBijHuur.UitHuurHalen)
                        {
                            record.PrijsWaarde = record.PrijsWaarde;     // Already contained within prijswaarde
                            // Only the included totals change here. GetPrice subtracts
                            // AmountIncludedCosts from PrijsWaarde for the percentage base and
                            // adds back the part counted as rent.
                            record.AmountIncludedCosts += price;

                            if (extraKosten.InHuurVoorPercentage)
                            {
                                record.AmountIncludedCostsWithRent += price;
                            }
                        }
                        else
                        {
                            // This branch also raises PrijsWaarde by the price while tracking it
                            // as included, so the percentage base in GetPrice stays the same.
                            record.PrijsWaarde += price;     // Already contained within Prijs
                            record.AmountIncludedCosts += price;

                            if (extraKosten.InHuurVoorPercentage)
                            {
                                record.AmountIncludedCostsWithRent += price;
                            }
                        }
                    }
                }

            }

            // If an arrangement is set and the pricing type is on the arrangement, add the extracosts of the arrangement
            if (arr != null && arr.PriceType == Data.Models.PriceType.Arrangement)
            {
                // Sums the prices of all of the arrangement's costs into the single arrangement
                // cost added at the end.
                decimal priceArr = 0;

                // Extra costs per accommodation that are connected with this arrangement
                IEnumerable<int> allExtraKostenIdsForArrangement = arr.ArrangementExtraKosten.Select(x => x.ExtraKosten);
                // Keeps only the accommodation-specific cost rows whose cost belongs to this
                // arrangement.
                List<AccommodatieKosten> filteredAllAccommodatieKostenList = allAccommodatieKosten.Where(x => allExtraKostenIdsForArrangement.Contains(x.ExtraKosten)).ToList();

                List<int> validExtraKostenIdsForArrangement = new List<int>();

                foreach (var extraKostenId in allExtraKostenIdsForArrangement)
                {
                    // An arrangement cost with no accommodation rows anywhere applies to every
                    // accommodation.
                    if (!allAccommodatieKosten.Select(x => x.ExtraKosten).Contains(extraKostenId))
                    {
                        validExtraKostenIdsForArrangement.Add(extraKostenId);
                        continue;
                    }

                    // A cost that does have accommodation rows applies only if one of them is for
                    // this record's accommodation.
                    if (filteredAllAccommodatieKostenList.Any(x => x.ExtraKosten == extraKostenId && x.Accommodatie == record.AccommodatieID))
                    {
                        validExtraKostenIdsForArrangement.Add(extraKostenId);
                    }
                }


                // Arrangement cost rows whose cost is tied to other accommodations only are
                // dropped here.
                IEnumerable<ArrangementExtraKosten> arrangementExtraKostens = arr.ArrangementExtraKosten.Where(x => validExtraKostenIdsForArrangement.Contains(x.ExtraKosten));

                foreach (var extraCost in arrangementExtraKostens)
                {
                    amount = ExtraCostHelper.DetermineAmount(extraCost.ExtraKosten1.AantalCorrectie - extraCost.ExtraKosten1.NumberOfFreeItems.GetValueOrDefault(), record.AantalNachten, request.NumberOfPersons, request.Adults, request.Babies, request.Childs, request.Youths, request.Seniors, request.NumberOfPets, extraCost.ExtraKosten1.PrijsSoort, extraCost.ExtraKosten1.Leeftijdgroepen, extraCost.ExtraKosten1.Xdagen, extraCost.ExtraKosten1.XdagenFirstDay, extraCost.ExtraKosten1.XdagenSecondDay);
                    // Passing the arrangement row makes GetPrice use the arrangement's own price
                    // instead of the standard or period price.
                    itemCost = GetPrice(extraCost.ExtraKosten1, record, request, extraCost);

                    // Unlike the loop above, the max and min checks here are given itemCost
                    // itself.
                    if (extraCost.ExtraKosten1.MaxPrijs && ExtraCostHelper.PriceIsHigherThanMaxValue(extraCost.ExtraKosten1.MaxSoort, extraCost.ExtraKosten1.Leeftijdgroepen, extraCost.ExtraKosten1.PrijsInclusiefBtwMax, record.AantalNachten, request.NumberOfPersons, request.Adults, request.Childs, request.Youths, request.Babies, request.Seniors, request.NumberOfPets, itemCost, extraCost.ExtraKosten1.Xdagen))
                    {
                        // Max value
                        amount = ExtraCostHelper.DetermineAmount(extraCost.ExtraKosten1.AantalCorrectie - extraCost.ExtraKosten1.NumberOfFreeItems.GetValueOrDefault(), record.AantalNachten, request.NumberOfPersons, request.Adults, request.Babies, request.Childs, request.Youths, request.Seniors, request.NumberOfPets, extraCost.ExtraKosten1.MaxSoort, extraCost.ExtraKosten1.Leeftijdgroepen, extraCost.ExtraKosten1.Xdagen, extraCost.ExtraKosten1.XdagenFirstDay, extraCost.ExtraKosten1.XdagenSecondDay);
                        itemCost = extraCost.ExtraKosten1.PrijsInclusiefBtwMax;
                    }
                    else if (extraCost.ExtraKosten1.MinPrijs && ExtraCostHelper.PriceIsLowerThanMinValue(extraCost.ExtraKosten1.MinSoort, extraCost.ExtraKosten1.Leeftijdgroepen, extraCost.ExtraKosten1.PrijsInclusiefBtwMin, record.AantalNachten, request.NumberOfPersons, request.Adults, request.Childs, request.Youths, request.Babies, request.Seniors, request.NumberOfPets, itemCost, extraCost.ExtraKosten1.Xdagen))
                    {
                        // Min value
                        amount = ExtraCostHelper.DetermineAmount(extraCost.ExtraKosten1.AantalCorrectie - extraCost.ExtraKosten1.NumberOfFreeItems.GetValueOrDefault(), record.AantalNachten, request.NumberOfPersons, request.Adults, request.Babies, request.Childs, request.Youths, request.Seniors, request.NumberOfPets, extraCost.ExtraKosten1.MinSoort, extraCost.ExtraKosten1.Leeftijdgroepen, extraCost.ExtraKosten1.Xdagen, extraCost.ExtraKosten1.XdagenFirstDay, extraCost.ExtraKosten1.XdagenSecondDay);
                        itemCost = extraCost.ExtraKosten1.PrijsInclusiefBtwMin;
                    }

                    // Here any non-zero amount counts, including a negative one.
                    if (itemCost != Decimal.Zero && amount != 0)
                    {
                        // Get the price for this extraKosten
                        price = (decimal)amount * itemCost;

                        priceArr += price;
                    }
                }

                // One Cost keyed by the arrangement ID is added and marked IsArrangement, even
                // when priceArr stays 0.
                var arrCost = new Cost() { CostId = arr.ID, Price = priceArr, IsArrangement = true };
                record.Costs.Add(arrCost);
                record.TotalCostPrice += arrCost.Price;
            }
        }

        /// <summary>
        /// Returns false for a missing accommodation. When closeDeparturesIfNotArrivalDay is set,
        /// it also returns false unless vertrekdag is in that accommodation's set of allowed
        /// departures; otherwise every day is allowed.
        /// </summary>
        private bool IsDepartureAllowed(int? accommodationId, DateTime vertrekdag, Dictionary<int, HashSet<DateTime>> allowedDepartures, bool closeDeparturesIfNotArrivalDay)
        {

            if (!accommodationId.HasValue)
            {
                return false;
            }

            if (closeDeparturesIfNotArrivalDay == true)
            {
                if (!allowedDepartures.ContainsKey(accommodationId.Value))
                {
                    return false;
                }

                var allowedDates = allowedDepartures[accommodationId.Value];
                // HashSet lookup uses exact DateTime equality, so vertrekdag must match a stored
                // value including its time part.
                var isAllowed = allowedDates.Contains(vertrekdag);

                if (!isAllowed)
                {
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// Returns a unit price, or for percentage costs an amount already worked out from the
        /// record's current rent figures. Results depend on which costs AddExtraCosts has added to
        /// record before this call.
        /// </summary>
        private decimal GetPrice(ExtraKosten kosten, BoekingsTabelWithCost record, GetFreePeriodsMelrevanRequest request, ArrangementExtraKosten arrKosten = null)
        {
            decimal price = 0;

            var arrivalDate = record.Datum;
            var departureDate = record.EindDatum;
            // Variants are visited from the earliest start onward, and each match overwrites
            // price, so the matching variant with the latest VanafDatum wins.
            var sortedPrijsVarianten = kosten.ExtraKostenPrijs.OrderBy(k => k.VanafDatum);

            // Price periods
            foreach (var prijsvariant in sortedPrijsVarianten)
            {
                // Intersect rule: a variant flagged TakePriceIfIntersects applies if it starts on
                // or before the departure day and its end (open if null) is after the arrival day.
                // For example, a variant running from day 5 to day 15 applies to a stay from day
                // 10 to day 20.
                if (prijsvariant.VanafDatum.Date <= departureDate.Date)
                {
                    // arrivalDate < totDatum || totDatum == null && prijsvariant.TakPriceIfIntersects
                    if (arrivalDate.Date < prijsvariant.TotDatum.GetValueOrDefault(DateTime.MaxValue).Date && prijsvariant.TakePriceIfIntersects)
                    {
                        price = prijsvariant.Prijs;
                        continue;
                    }
                }

                // Otherwise a variant applies only if it covers the arrival day itself, with
                // TotDatum treated as exclusive.
                if (prijsvariant.VanafDatum.Date <= arrivalDate.Date)
                {
                    // totDatum == null || totdatum > aankomstdatum
                    if (prijsvariant.TotDatum.GetValueOrDefault(DateTime.MaxValue).Date > arrivalDate.Date)
                    {
                        price = prijsvariant.Prijs;
                    }
                }
            }

            // Standard price in operational system
            if (price == Decimal.Zero)
            {
                // A zero price, whether nothing matched or the matching variant costs 0, falls
                // back to the cost's standard price.
                price = kosten.PrijsInclusiefBtw;
            }

            // If an arrangementkost is set, set that price instead
            if (arrKosten != null)
            {
                // The arrangement price always wins over both period and standard prices; for a
                // percentage cost it is used as the percentage.
                price = arrKosten.Prijs;
            }

            // If prijssoort is percentage, we must calculate the percentage of the base (which is normalwaarde)
            if (kosten.PrijsSoort == PrijsSoort.PercentageVanHuur)
            {
                // Rent base = PrijsWaarde - AmountIncludedCosts + AmountIncludedCostsWithRent +
                // rent costs already in record.Costs. Example: 500 - 50 + 20 + 30 = 500, divided
                // by 100 is 5, and at 10 percent the result is 50.
                return ((record.PrijsWaarde - record.AmountIncludedCosts + record.AmountIncludedCostsWithRent + record.Costs.Where(c => c.IsRent).Sum(c => c.Price)) / 100) * price;
            }

            return price;
        }
    }
}
