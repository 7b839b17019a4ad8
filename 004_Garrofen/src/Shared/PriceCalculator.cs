/*
 * Works out the price of an accommodation stay from a list of dated price rows (BoekTabel) and the
 * PriceAction discounts and actions that apply to it. BepaalAccommodatiePrijs is the public entry
 * point. It clones and filters the rows by stay length and sets each row's rate for the party with
 * BepaalTarief. It then asks DetermineBestRange for a chain of rows from arrival to departure. It
 * applies rate plan surcharges, per-night discounts, percentage discounts, person discounts and
 * flat amounts in that order, and rounds with RoundUpToNearest. The PriceAction objects passed in
 * are changed along the way: ToegepasteKorting collects applied discount and QuantityDiscounts
 * gets re-sorted.
 */
using Garrofen.Models;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Security.Policy;

namespace Garrofen.Shared
{
    public class PriceCalculator
    {
        /// <summary>
        /// Returns the person count after Person-type quantity discounts, skipping Korting actions.
        /// With an empty list, or when no action has a matching discount, aantalPersonen comes back
        /// unchanged.
        /// </summary>
        private static int ProcessPersonDiscounts(int numberOfDays, int aantalPersonen, List<PriceAction> discounts)
        {
            var result = aantalPersonen;
            foreach (var priceAction in discounts)
            {
                if (priceAction.ActionType is ActionType.Korting)
                {
                    continue;
                }

                // Each call starts again from the original aantalPersonen and overwrites result,
                // so reductions from different actions do not add up. Only the last non-Korting
                // action in the list decides the returned count.
                result = ProcessPersonDiscount(numberOfDays, aantalPersonen, priceAction);
            }

            return result;
        }
        /// <summary>
        /// Reduces the person count by each Person-type quantity discount whose threshold is
        /// reached. DiscountAmountType picks whether the threshold is counted in persons or in
        /// nights. Example: 4 persons, Amount 3, Discount 1 gives a match at i = 2, so the result
        /// is 3. A non-cumulative action stops after its first match, so any later quantity
        /// discounts in the same action are ignored.
        /// </summary>
        private static int ProcessPersonDiscount(int numberOfDays, int aantalPersonen, PriceAction priceAction)
        {
            var result = aantalPersonen;
            foreach (var discount in priceAction.QuantityDiscounts)
            {
                if (discount.DiscountType is DiscountType.Person)
                {
                    int maxCount = 0;
                    if (discount.DiscountAmountType is DiscountAmountType.Person)
                    {
                        maxCount = aantalPersonen;
                    }
                    else
                    {
                        maxCount = numberOfDays;
                    }

                    // The loop acts only as a threshold test: the body fires once, when maxCount
                    // is at least Amount. An Amount of zero or less never matches, and a maxCount
                    // of zero skips the loop.
                    for (int i = 0; i < maxCount; i++)
                    {
                        if (i == discount.Amount - 1)
                        {
                            // The cast truncates a fractional discount, so a Discount of 1.5
                            // removes one person.
                            result = result - (int)discount.Discount;
                            if (!priceAction.IsCumulative)
                            {
                                return result;
                            }
                        }
                    }
                }


            }

            return result;
        }

        /// <summary>
        /// Subtracts flat amount discounts from the chosen result's Price, walking discounts and
        /// acties together through Union. Korting actions with BedragenKorting subtract their
        /// KortingBedrag directly. Other actions go through ProcessAmountDiscount. Each applied
        /// action is recorded in UsedDiscounts if it came from discounts, otherwise in UsedActions.
        /// Example: Price 500, a KortingBedrag of 25 and a quantity Amount discount of 10 give 465,
        /// and DiscountAmount grows by 35.
        /// </summary>
        private static PriceResult ProcessAmountDiscounts(int numberOfDays, int aantalPersonen, PriceResult price, List<PriceAction> discounts, List<PriceAction> acties)
        {
            var result = price.Price;
            foreach (var priceAction in discounts.Union(acties))
            {
                if (priceAction.ActionType == ActionType.Korting)
                {
                    // KortingBedrag is nullable, so the default comparison checks for null; only
                    // positive amounts are used.
                    if (priceAction.BedragenKorting &&
                   
                        priceAction.KortingBedrag != default &&
                        priceAction.KortingBedrag > 0)
                    {
                        result = result - (decimal)priceAction.KortingBedrag;
                        if (discounts.Contains(priceAction))
                        {
                            price.UsedDiscounts.Add(priceAction);
                        }
                        else
                        {
                            price.UsedActions.Add(priceAction);
                        }

                        // ToegepasteKorting is overwritten here, not added to, unlike the
                        // percentage steps which use +=.
                        priceAction.ToegepasteKorting = priceAction.KortingBedrag ?? 0.0m;
                    }

                    // Korting actions never reach ProcessAmountDiscount, even when they are not
                    // BedragenKorting; percentage Korting actions are handled per row in
                    // ProcessPercentDiscounts instead.
                    continue;
                }

                // A change in the returned price is the only sign that a discount applied. A
                // discount that works out to zero is therefore neither recorded nor stored in
                // ToegepasteKorting.
                var discountedPrice = ProcessAmountDiscount(numberOfDays, aantalPersonen, result, priceAction);
                if (discountedPrice != result)
                {
                    priceAction.ToegepasteKorting = result - discountedPrice;
                    if (discounts.Contains(priceAction))
                    {
                        price.UsedDiscounts.Add(priceAction);
                    }
                    else
                    {
                        price.UsedActions.Add(priceAction);
                    }

                    result = discountedPrice;
                }
            }

            // The total reduction is measured against the Price on entry, so it includes both the
            // flat amounts and the quantity discounts applied in the loop.
            price.DiscountAmount = price.DiscountAmount + (price.Price - result);
            price.Price = result;

            return price;
        }



        /// <summary>
        /// Applies the amount-type quantity discounts of one action, using the same person-or-night
        /// threshold test as ProcessPersonDiscount. Amount subtracts Discount once, AmountPerPerson
        /// multiplies it by persons, AmountPerDay by nights, and AmountPerPersonPerDay by both.
        /// Example: Discount 5, 2 persons, 7 nights, AmountPerPersonPerDay takes 70 off.
        /// PercentagePerDay passes the type filter but has no switch case, so it subtracts nothing;
        /// for a non-cumulative action it still ends the method.
        /// </summary>
        private static decimal ProcessAmountDiscount(int numberOfDays, int aantalPersonen, decimal price, PriceAction priceAction)
        {
            decimal result = price;
            foreach (var discount in priceAction.QuantityDiscounts)
            {
                if (discount.DiscountType is DiscountType.Amount or DiscountType.PercentagePerDay or DiscountType.AmountPerDay or DiscountType.AmountPerPerson or DiscountType.AmountPerPersonPerDay)
                {
                    int maxCount = 0;
                    if (discount.DiscountAmountType is DiscountAmountType.Person)
                    {
                        maxCount = aantalPersonen;
                    }
                    else
                    {
                        maxCount = numberOfDays;
                    }

                    for (int i = 0; i < maxCount; i++)
                    {
                        if (i == discount.Amount - 1)
                        {
                            switch (discount.DiscountType)
                            {
                                case DiscountType.Amount:
                                    {
                                        result -= discount.Discount;
                                        break;
                                    }
                                case DiscountType.AmountPerPerson:
                                    {
                                        result -= (discount.Discount * aantalPersonen);
                                        break;
                                    }
                                case DiscountType.AmountPerDay:
                                    {
                                        result -= (discount.Discount * numberOfDays);
                                        break;
                                    }
                                case DiscountType.AmountPerPersonPerDay:
                                    {
                                        result -= (discount.Discount * aantalPersonen * numberOfDays);
                                        break;
                                    }
                            }

                            if (!priceAction.IsCumulative)
                            {
                                return result;
                            }
                        }
                    }
                }
            }

            return result;

        }

        /// <summary>
        /// Turns the row's Datum weekday into the single matching AankomstDagen flag. Because every
        /// DayOfWeek value has a case, the result always holds exactly one flag, which callers AND
        /// with an action's ArrivalDays mask.
        /// </summary>
        private static AankomstDagen GetAankomstFromBoekingstabel(BoekTabel tabel)
        {
            AankomstDagen result = AankomstDagen.none;
            switch (tabel.Datum.DayOfWeek)
            {
                case DayOfWeek.Monday:
                    {
                        result = result | AankomstDagen.Maandag;
                        break;
                    }
                case DayOfWeek.Tuesday:
                    {
                        result = result | AankomstDagen.Dinsdag;
                        break;
                    }
                case DayOfWeek.Wednesday:
                    {
                        result = result | AankomstDagen.Woensdag;
                        break;
                    }
                case DayOfWeek.Thursday:
                    {
                        result = result | AankomstDagen.Donderdag;
                        break;
                    }
                case DayOfWeek.Friday:
                    {
                        result = result | AankomstDagen.Vrijdag;
                        break;
                    }
                case DayOfWeek.Saturday:
                    {
                        result = result | AankomstDagen.Zaterdag;
                        break;
                    }
                case DayOfWeek.Sunday:
                    {
                        result = result | AankomstDagen.Zondag;
                        break;
                    }
            }

            return result;
        }


        /// <summary>
        /// Applies percentage discounts to one price row and returns the reduced price. A row
        /// marked NoDiscount is returned unchanged. Percentage Korting actions compound on the
        /// running result: 200 with 10% and then 5% becomes 180 and then 171. Every other
        /// non-Korting action is passed to ProcessPercentDiscount with the running result. Each
        /// step is appended to source.UsedDiscounts, while source.Discount keeps only the most
        /// recent reduction.
        /// </summary>
        private static decimal ProcessPercentDiscounts(int numberOfDays, int aantalPersonen, decimal price, List<PriceAction> discounts, BoekTabel source)
        {
            if (source.NoDiscount)
            {
                return price;
            }

            decimal result = price;
            // Holds the price before each Korting step so that the step's own reduction can be
            // stored.
            decimal initialPrice = 0;
            foreach (var priceAction in discounts)
            {
                // These date checks use the row's own Datum, so in a multi-night stay an action
                // can apply to some nights and not to others. Vanaf and TotEnMet are both
                // inclusive, and the row's weekday must be one of the action's ArrivalDays.
                if (priceAction.AlleenOverVerblijfperiode)
                {
                    //Als de vermelde kortingsdatum voor de aankomstdatum valt, niet toepassen
                    if (source.Datum.Date > priceAction.TotEnMet.Date)
                    {
                        continue;
                    }

                    //Als de vermelde kortingsdatum na de aankomstdatum valt, niet toepassen
                    if (source.Datum.Date < priceAction.Vanaf.Date ||
                        (GetAankomstFromBoekingstabel(source) & priceAction.ArrivalDays) == AankomstDagen.none)
                    {
                        continue;
                    }
                }

                if (priceAction.ActionType == ActionType.Korting)
                {
                    // BedragenKorting actions are skipped here because ProcessAmountDiscounts
                    // subtracts them as flat amounts.
                    if (!priceAction.BedragenKorting && (priceAction.Percentage != null && priceAction.Percentage > 0))
                    {
                        initialPrice = result;
                        // Example: a running result of 180 with Percentage 5 gives 180 / 100 * 5 =
                        // 9 off, leaving 171.
                        result -= ((result / 100) * (decimal)priceAction.Percentage);
                        source.Discount = initialPrice - result;
                        // Uses += so that the same action object collects its reduction across
                        // every row of every candidate it is applied to.
                        priceAction.ToegepasteKorting += source.Discount;
                        source.UsedDiscounts.Add(new Tuple<PriceAction, decimal>(priceAction, source.Discount));
                    }

                    continue;
                }

                // Non-Korting actions go through this call only when they pass the
                // AlleenOverVerblijfperiode date checks above.
                result = ProcessPercentDiscount(numberOfDays, aantalPersonen, result, priceAction, source);
            }

            return result;

        }

        /// <summary>
        /// Applies the Percent-type quantity discounts of one action to a row price, using the
        /// person-or-night threshold test. Each match takes Discount percent of the current result.
        /// Example: result 100 with Discount 10 gives toPay 10, result 90, and UsedDiscounts gets
        /// (action, 10). A non-cumulative action returns after its first match.
        /// </summary>
        private static decimal ProcessPercentDiscount(int numberOfDays, int aantalPersonen, decimal price, PriceAction priceAction, BoekTabel source)
        {
            if (source.NoDiscount)
            {
                return price;
            }

            decimal result = price;
            foreach (var discount in priceAction.QuantityDiscounts)
            {
                if (discount.DiscountType == DiscountType.Percent)
                {
                    int maxCount = 0;
                    if (discount.DiscountAmountType == DiscountAmountType.Person)
                    {
                        maxCount = aantalPersonen;
                    }
                    else
                    {
                        maxCount = numberOfDays;
                    }

                    for (int i = 0; i < maxCount; i++)
                    {
                        if (i == discount.Amount - 1)
                        {
                            var toPay = result / 100 * discount.Discount;
                            result = result - toPay;
                            // Measured against the row's Prijs rather than the price passed in, so
                            // source.Discount covers every reduction made to this row so far,
                            // including earlier Korting steps from the caller.
                            source.Discount = source.Prijs - result;
                            source.UsedDiscounts.Add(new Tuple<PriceAction, decimal>(priceAction, toPay));

                            if (!priceAction.IsCumulative)
                            {
                                return result;
                            }
                        }
                    }
                }
            }

            return result;
        }

        /// <summary>
        /// Runs the per-night quantity discounts of every non-Korting action against all candidate
        /// results. It changes the price rows inside those results in place.
        /// </summary>
        private static void ProcessPriceDayDiscounts(int aantalPersonen, List<PriceResult> gevondenprijzen, List<PriceAction> discounts)
        {

            foreach (var priceAction in discounts)
            {
                if (priceAction.ActionType is ActionType.Korting)
                {
                    continue;
                }

                ProcessPriceDayDiscount(aantalPersonen, gevondenprijzen, priceAction);
            }
        }

        /// <summary>
        /// Gives away or reduces individual nights in candidates whose rows each cover one night.
        /// QuantityDiscounts is first sorted in place by descending Amount, so higher thresholds
        /// are tried first. For AmountPerDay, Discount is a number of nights whose whole Prijs is
        /// removed. Example: 7 one-night rows with Amount 7 and Discount 1 set index 6 to zero. For
        /// PercentagePerDay, every row from index Amount-1 to the end loses Discount percent. A
        /// non-cumulative return leaves the whole method, so later candidates are not touched.
        /// </summary>
        private static void ProcessPriceDayDiscount(int aantalPersonen, List<PriceResult> gevondenprijzen, PriceAction priceAction)
        {

            priceAction.QuantityDiscounts.Sort((a, b) => b.Amount.CompareTo(a.Amount));
            foreach (var discount in priceAction.QuantityDiscounts)
            {
                if (discount.DiscountType is DiscountType.AmountPerDay or DiscountType.PercentagePerDay)
                {
                    foreach (var price in gevondenprijzen)      
                    {
                        var usedParts = price.UsedPriceParts;
                        // A candidate containing any multi-night row gets no per-night discount at
                        // all.
                        if (usedParts.All(g => g.AantalNachten == 1))
                        {
                            // With a person threshold, the rows from index Amount - Discount to
                            // Amount - 1 are discounted once the person count reaches Amount.
                            if (discount.DiscountAmountType is DiscountAmountType.Person)
                            {

                                for (int i = 0; i < aantalPersonen; i++)
                                {
                                    if (i == discount.Amount - 1)
                                    {
                                        for (int j = i - ((int)discount.Discount - 1); j <= i; j++)
                                        {
                                            var korting = discount.DiscountType == DiscountType.AmountPerDay ?
                                                 usedParts[j].Prijs :
                                                 usedParts[j].Prijs / 100 * discount.Discount;
                                            usedParts[j].UsedDiscounts.Add(new Tuple<PriceAction, decimal>(priceAction, korting));
                                            usedParts[j].Discount = korting;
                                            usedParts[j].Prijs = usedParts[j].Prijs - korting;
                                            priceAction.ToegepasteKorting += korting;
                                        }

                                        if (!priceAction.IsCumulative)
                                        {
                                            return;
                                        }

                                    }
                                }

                                // After the person branch this discount moves on to the next
                                // candidate, so the night-count branch below runs only for
                                // night-based thresholds.
                                continue;
                            }

                            // Only the index equal to Amount - 1 acts, so the discount fires only
                            // when the candidate has at least Amount one-night rows.
                            for (int i = usedParts.Count() - 1; i >= 0; i--)
                            {
                                if (i == discount.Amount - 1)
                                {
                                    if (discount.DiscountType == DiscountType.AmountPerDay)
                                    {
                                        // Makes sure at least one night stays paid: 3 rows with
                                        // Discount 3 gives 0, so nothing is removed.
                                        if (usedParts.Count - (int)discount.Discount > 0)
                                        {
                                            // Example: Amount 7, Discount 2 covers indexes 5 and
                                            // 6, the sixth and seventh nights.
                                            for (int j = i - ((int)discount.Discount - 1); j <= i; j++)
                                            {
                                                var korting = discount.DiscountType == DiscountType.AmountPerDay ?
                                               usedParts[j].Prijs :
                                               usedParts[j].Prijs / 100 * discount.Discount;
                                                usedParts[j].UsedDiscounts.Add(new Tuple<PriceAction, decimal>(priceAction, korting));
                                                usedParts[j].Discount = korting;
                                                usedParts[j].Prijs = usedParts[j].Prijs - korting;
                                                priceAction.ToegepasteKorting += korting;
                                            }
                                        }
                                    }
                                    else if (discount.DiscountType == DiscountType.PercentagePerDay)
                                    {
                                        // Example: 10 rows with Amount 8 and Discount 20 reduce
                                        // indexes 7, 8 and 9 by 20% each.
                                        for (int j = i; j <= usedParts.Count() - 1; j++)
                                        {
                                            var korting = discount.DiscountType == DiscountType.AmountPerDay ?
                                               usedParts[j].Prijs :
                                               usedParts[j].Prijs / 100 * discount.Discount;
                                            usedParts[j].UsedDiscounts.Add(new Tuple<PriceAction, decimal>(priceAction, korting));
                                            usedParts[j].Prijs = usedParts[j].Prijs - korting;
                                            // This branch resets the row's Discount to 0, while
                                            // the AmountPerDay branches store the removed amount
                                            // there.
                                            usedParts[j].Discount = 0;
                                            priceAction.ToegepasteKorting += korting;
                                        }
                                    }

                                    if (!priceAction.IsCumulative)
                                    {
                                        return;
                                    }
                                }


                            }
                        }
                    }
                }
            }


        }


        /// <summary>
        /// Sets each row's JuisteTarief and Prijs for the party size, where the party is the sum of
        /// all five counts. One person uses SingleStay, two use Prijs, three use TripleStay and
        /// four or more use QuadStay, each falling back to Prijs when the rate is zero or null.
        /// Persons beyond the base occupancy pay extras in this order: babies, then children, then
        /// seniors, then the rest at ExtraPerson. jongeren have no separate rate and fall into the
        /// rest.
        /// </summary>
        private static void BepaalTarief(List<BoekTabel> prijzen, int aantalPersonen, int baby, int kind, int jongeren, int senior)
        {
            int start = 0;
            int volgende = 0;
            int personen = aantalPersonen + baby + kind + jongeren + senior;
            foreach (var prijs in prijzen)
            {

                switch (personen)
                {
                    case 1:
                        {
                            // For a nullable value, the default comparison checks for null; zero
                            // is also treated as not set.
                            prijs.JuisteTarief = (prijs.SingleStay != default && prijs.SingleStay != 0) ? (decimal)prijs.SingleStay! : prijs.Prijs;
                            break;
                        }
                    case 2:
                        {
                            prijs.JuisteTarief = prijs.Prijs;
                            break;
                        }
                    case 3:
                        {
                            prijs.JuisteTarief = (prijs.TripleStay != default && prijs.TripleStay != 0) ? (decimal)prijs.TripleStay! : prijs.Prijs;
                            break;
                        }
                    default:
                        {
                            prijs.JuisteTarief = (prijs.QuadStay != default && prijs.QuadStay != 0) ? (decimal)prijs.QuadStay! : prijs.Prijs;
                            break;
                        }
                }

                // start is the number of persons the base rate covers. It is 1 without a
                // SingleStay rate and 2 with one, and it rises to 3 or 4 when TripleStay or
                // QuadStay is set.
                if (prijs.SingleStay.GetValueOrDefault() == 0)
                {
                    start = 1;
                }
                if (prijs.SingleStay.GetValueOrDefault() != 0)
                {
                    start = 2;
                }
                if (prijs.TripleStay.GetValueOrDefault() != 0)
                {
                    start = 3;
                }
                if (prijs.QuadStay.GetValueOrDefault() != 0)
                {
                    start = 4;
                }

                // Example: 2 adults, 1 child and 1 baby make 4 persons; with only Prijs set, start
                // is 1 and volgende is 3. That adds one ExtraBaby, one ExtraChild and one
                // ExtraPerson, each category falling back to ExtraPerson and then to 0.
                if (personen > start)
                {
                    volgende = personen - start;
                    if (baby > 0)
                    {
                        prijs.JuisteTarief += Math.Min(baby, volgende) * (prijs.ExtraBaby ?? prijs.ExtraPerson ?? 0);
                        volgende -= Math.Min(baby, volgende);
                    }
                    if (kind > 0)
                    {
                        prijs.JuisteTarief += Math.Min(kind, volgende) * (prijs.ExtraChild ?? prijs.ExtraPerson ?? 0);
                        volgende -= Math.Min(kind, volgende);
                    }
                    if (senior > 0)
                    {
                        prijs.JuisteTarief += Math.Min(senior, volgende) * (prijs.ExtraSenior ?? prijs.ExtraPerson ?? 0);
                        volgende -= Math.Min(senior, volgende);
                    }
                    prijs.JuisteTarief += volgende * (prijs.ExtraPerson ?? prijs.ExtraPerson ?? 0);

                }

                // Prijs is overwritten with the party rate, so every later step reads the
                // party-specific price from Prijs.
                prijs.Prijs = prijs.JuisteTarief;
            }
        }
        /// <summary>
        /// Returns the cheapest priced chain for the stay, or an empty PriceResult when the arrival
        /// day has no usable row or no candidate remains. Null rate plan, discount and action lists
        /// are treated as empty. The discount steps after the range search change the passed-in
        /// PriceAction objects (ToegepasteKorting and QuantityDiscounts order), so one PriceAction
        /// instance shared between calls carries those changes forward.
        /// </summary>
        public static PriceResult BepaalAccommodatiePrijs(List<BoekTabel> prijzen, DateTime aankomstdatum, DateTime vertrekdatum, int aantalPersonen, int baby, int kind, int jongeren, int senior, List<PriceAction> acties, List<PriceAction> discounts, List<Rateplan> possibleRateplans, Rateplan chosenRateplan, bool minMaxStayForArrival, decimal roundTo)
        {
            possibleRateplans ??= new();
            discounts ??= new();
            acties ??= new();

            // The steps below overwrite Prijs and remove rows, so they work on a separate list
            // built from clones.
            var items = prijzen.Select(p => (BoekTabel)p.Clone()).ToList();
            PriceResult begin = new();

            aankomstdatum = aankomstdatum.Date;
            // vertrekdatum keeps its time of day, and the cast truncates: arrival on the 1st and
            // departure on the 4th at 10:00 gives 3.41 days, which becomes 3 nights.
            var aantalNachten = (int)(vertrekdatum - aankomstdatum).TotalDays;
            // Zero-priced rows are removed before the arrival check, so an arrival day priced at
            // zero also returns the empty result.
            items.RemoveAll(p => p.Prijs is 0);

            if (!items.Any(p => p.Datum.Date == aankomstdatum.Date))
            {
                return begin;
            }

            // A maximum of 0 becomes null, which GetValueOrDefault(Int32.MaxValue) below treats as
            // having no maximum.
            items.ForEach(p => { if ((p.MaxAantalNachten ?? 0) == 0) p.MaxAantalNachten = default; });

            // With minMaxStayForArrival, only the arrival-day rows of each PrijsId decide. If one
            // of them rejects the stay length, every row of that PrijsId goes, so a 3-night stay
            // whose arrival row has a minimum of 7 drops the whole price group. Otherwise each row
            // is checked against the stay length on its own.
            if (minMaxStayForArrival)
            {
                var groepen = items.GroupBy(p => p.PrijsId)
                  .Where(g => !g.Any(g2 => g2.Datum.Date == aankomstdatum.Date &&
                                           (aantalNachten > g2.MaxAantalNachten.GetValueOrDefault(Int32.MaxValue) || aantalNachten < g2.MinimumAantalNachten)));

                items = groepen.SelectMany(g => g).ToList();
            }
            else
            {
                items = items.Where(p => p.MaxAantalNachten.GetValueOrDefault(Int32.MaxValue) >= aantalNachten && !(p.MinimumAantalNachten > aantalNachten)).ToList();
            }

            // Must run before the range search and surcharges, because they read Prijs and
            // BepaalTarief replaces it with the party rate.
            BepaalTarief(items, aantalPersonen, baby, kind, jongeren, senior);


            List<PriceResult> possibleResults = new();
            // Only positive-priced rows lying within arrival and departure take part in the
            // search. A row starting on the arrival day is kept only if IsAankomstDag is set.
            var ranges = DetermineBestRange(items.Where(p =>
            {
                if (p.Prijs > 0)
                {
                    if (p.Datum.Date >= aankomstdatum.Date)
                    {
                        if (p.EindDatum.Date <= vertrekdatum.Date)
                        {
                            return p.Datum.Date != aankomstdatum.Date || (p.Datum.Date == aankomstdatum.Date && p.IsAankomstDag);
                        }
                    }
                }

                return false;
            }).ToList(), aankomstdatum.Date, vertrekdatum.Date);

            // Drops the empty Range that DetermineBestRange returns for an unreachable end, and
            // drops chains whose first row's minimum stay is longer than the stay.
            ranges.RemoveAll(r => r.Count == 0 || r.First().MinimumAantalNachten > aantalNachten);
            foreach (var range in ranges)
            {
                foreach (var part in range)
                {
                    // With a percentage rate plan, the surcharge is Toeslag percent of the row
                    // price after subtracting the booking discounts already recorded on the row.
                    // Example: Prijs 120, recorded discounts 20 and Toeslag 10 give a surcharge of
                    // 10, so Prijs becomes 130. Otherwise Toeslag is added as a fixed amount per
                    // row.
                    if (chosenRateplan != null)
                    {
                        decimal totalDiscount = 0;
                        part.UsedRateplan = chosenRateplan;
                        if (chosenRateplan.IsPercentage)
                        {
                            if (part.UsedBookingPriceActions != null && part.UsedBookingPriceActions.Any())
                            {
                                // sum the used booking price actions discount
                                totalDiscount += part.UsedBookingPriceActions.Sum(b => b.ToegepasteKorting);
                            }

                            if (part.UsedBookingPriceDiscounts != null && part.UsedBookingPriceDiscounts.Any())
                            {
                                //sum the used booking price discounts
                                totalDiscount += part.UsedBookingPriceDiscounts.Sum(b => b.ToegepasteKorting);
                            }

                            //subtract the total discount on the current price, to get the price percentage surcharge is based upon
                            // these discounts and actions have not been processed on the price parts, so we can subtract them  
                            var priceWithOutDiscount = part.Prijs - totalDiscount;
                            var surcharge = (priceWithOutDiscount / 100 * chosenRateplan.Toeslag);
                            part.Prijs += surcharge;

                            //Set surcharge amount to the accommodation booking part
                            part.SurChargeAmount = surcharge;
                        }
                        else
                        {
                            part.Prijs += chosenRateplan.Toeslag;

                            //Set surcharge amount to the accommodation booking part
                            part.SurChargeAmount = chosenRateplan.Toeslag;
                        }

                    }
                }


                PriceResult item = new PriceResult()
                {
                    UsedPriceParts = range,
                };
                possibleResults.Add(item);
            }

            var discountsAndActions = discounts.Union(acties).ToList();
            // Per-night discounts change the rows' Prijs here, so the percentage step below works
            // on already reduced night prices.
            ProcessPriceDayDiscounts(aantalPersonen, possibleResults, discountsAndActions);

            decimal newPrice = default;
            int count = possibleResults.Count - 1;
            // Walks the candidates from last to first. Candidates whose rows do not end on the
            // departure date are skipped and never become the result.
            for (int i = count; i >= 0; i--)
            {
                if (!possibleResults[i].UsedPriceParts.Any(b => b.EindDatum.Date == vertrekdatum.Date))
                {
                    ranges.RemoveAt(i);
                    continue;
                }

                // Sums each row's price after percentage discounts. For every action whose period
                // contains the arrival date and that is not BedragenKorting with a non-zero
                // Percentage, DiscountAmount grows by that percentage of the row's discounted
                // price, and the action is added to UsedActions once by ID.
                var newResult = possibleResults[i].UsedPriceParts.Sum(b =>
                {
                    // newPrice is a single variable shared by every call of this lambda; it is
                    // reassigned at the start of each row before being read.
                    newPrice = ProcessPercentDiscounts(aantalNachten, aantalPersonen, b.Prijs, discountsAndActions, b);
                    foreach (var actie in acties)
                    {
                        if (b.NoDiscount is false)
                        {
                            if (actie != null &&
                               aankomstdatum >= actie.Vanaf &&
                               aankomstdatum <= actie.TotEnMet &&
                               !actie.BedragenKorting &&
                               actie.Percentage != .0m)
                            {
                                if (!possibleResults[i].UsedActions.Any(ua => ua.ID == actie.ID))
                                {
                                    possibleResults[i].UsedActions.Add(actie);
                                }

                                possibleResults[i].DiscountAmount = possibleResults[i].DiscountAmount + (newPrice / 100 * actie.Percentage.Value);
                            }
                        }
                    }

                    return newPrice;
                });

                // Keeps the lowest total. The check for default accepts the first candidate,
                // because begin starts as an empty result whose Price is 0.
                if (newResult < begin.Price || begin.Price == default)
                {
                    possibleResults[i].Price = newResult;
                    begin = possibleResults[i];
                }
            }

            // A zero Price here means no candidate reached the departure date.
            if (begin.Price is 0)
            {
                return begin;
            }

            // Any action with a non-zero ToegepasteKorting gets listed on the result, including
            // reductions applied to other candidates, because every candidate shares the same
            // action objects.
            foreach (var actie in acties)
            {
                if (actie != null &&
                  actie.ToegepasteKorting != 0 &&
                   !begin.UsedActions.Contains(actie))
                {
                    begin.UsedActions.Add(actie);
                }
            }

            int originalAantalPers = aantalPersonen;
            // The person count changes only when an action has a Person-type quantity discount;
            // the reduced count is used both for the per-person multiplication and for the amount
            // discounts.
            aantalPersonen = ProcessPersonDiscounts(aantalNachten, aantalPersonen, discountsAndActions);
            // A single per-person row makes the whole total a per-person price.
            var isPrijsPerPersoon = items.Any(b => b.IsPrijsPerPersoon);
            if (isPrijsPerPersoon)
            {
                begin.Price = begin.Price * aantalPersonen;
                begin.DiscountAmount = begin.Price * (originalAantalPers - aantalPersonen);
            }

            // Runs after the per-person multiplication, so flat amounts are taken off the stay
            // total once rather than per person.
            begin = ProcessAmountDiscounts(aantalNachten, aantalPersonen, begin, discounts, acties);

            foreach (var plan in possibleRateplans)
            {
                // A rate plan is offered only if every chosen row's PrijsId is in its PriceIds.
                if (begin.UsedPriceParts.All(p => plan.PriceIds.Contains((int)p.PrijsId!)))
                {
                    begin.PossibleRateplans.Add(plan);
                }
            }

            // Rounding comes last, so discounts are applied to the unrounded price.
            begin.Price = RoundUpToNearest(begin.Price, roundTo);
            return begin;
        }

        /// <summary>
        /// Rounds up to the next multiple of roundto, and returns the value unchanged when roundto
        /// is zero. Example: 123.40 with roundto 5 gives 24.68, then 25, then 125; 99.2 with
        /// roundto 0.5 gives 99.5.
        /// </summary>
        public static decimal RoundUpToNearest(decimal passednumber, decimal roundto)
        {
            if (roundto == decimal.Zero)
            {
                return passednumber;
            }

            return Math.Ceiling(passednumber / roundto) * roundto;
        }

        /// <summary>
        /// Returns a range whose last row ends exactly at currentDate, comparing the full DateTime
        /// including time, or null if none does. A HashSet has no fixed order, so with several
        /// matches which one comes back is not fixed.
        /// </summary>
        private static Range FindExisting(HashSet<Range> currentRanges, DateTime currentDate)
        {
            foreach (var range in currentRanges)
            {
                if (range[range.Count - 1].EindDatum == currentDate)
                {
                    return range;
                }
            }

            return null;
        }

        /// <summary>
        /// Builds candidate chains that start with every row on the start date and then grow
        /// forward. Each step takes the first remaining row on currentDate's date. It extends a
        /// range that ends exactly at currentDate; otherwise it copies ranges holding that date,
        /// replaces their last row with the new one, and keeps a copy while
        /// NotMoreThanNumberOfItems allows it with a limit of 10. A row is removed from table only
        /// when no range took it.
        /// </summary>
        private static List<Range> DetermineRangesHour(List<BoekTabel> table, DateTime start, DateTime end)
        {
            HashSet<Range> ranges = new();

            foreach (var t in table.Where(t => t.Datum.Date == start.Date))
            {
                Range range = new Range();
                range.AddTable(t);
                ranges.Add(range);
            }

            // This removal uses exact DateTime equality, while the seeding above matched on the
            // date only.
            table.RemoveAll(t => t.Datum == start);
            bool added = true;

            var currentDate = start.AddHours(1);
            while (currentDate < end && table.Count > 0)
            {
                var toProcess = table.FirstOrDefault(t => t.Datum.Date == currentDate.Date);
                if (toProcess == null)
                {
                    // When no row is left on the current date, the search moves one day forward
                    // and, if that day also has none, returns what it has.
                    currentDate = currentDate.AddDays(1);
                    toProcess = table.FirstOrDefault(t => t.Datum.Date == currentDate.Date);
                }

                if (toProcess == null)
                {
                    return ranges.ToList();
                }
                added = true;

                Range current;
                current = FindExisting(ranges, currentDate);

                if (current != null)
                {
                    current.AddTable((BoekTabel)toProcess.Clone());
                    added = false;
                }
                else if (ranges.Any(c => c.Any(t => t.Datum.Date == currentDate.Date)))
                {
                    var containing = ranges.Where(c => c.Any(t => t.Datum.Date == currentDate.Date) && !c.Contains(toProcess)).ToList();
                    foreach (var range in containing)
                    {
                        current = (Range)range.Clone();
                        current.RemoveTable(current.Count - 1);
                        current.AddTable((BoekTabel)toProcess.Clone());
                        if (!ranges.Contains(current))
                        {
                            if (ranges.NotMoreThanNumberOfItems((c) => c.Price < current.Price && c.Any(t => t.Datum.Date == currentDate.Date), 10))
                            {
                                ranges.Add(current);
                                added = false;
                            }
                        }

                    }
                }

                if (added)
                {
                    table.Remove(toProcess);
                }
            }

            return ranges.ToList();
        }

        /// <summary>
        /// Finds the chain of rows from start to end. A single row spanning exactly start to end is
        /// returned directly. Otherwise the distinct start and end dates of the rows become graph
        /// nodes, and each priced row becomes a one-way connection from Datum to EindDatum that
        /// carries a Range holding a clone of that row. The method returns the Range that
        /// DistanceCalculator gives for end, an empty list when end is missing, or a list with an
        /// empty Range when that Range's Price is decimal.MaxValue.
        /// </summary>
        public static List<Range> DetermineBestRange(List<BoekTabel> table, DateTime start, DateTime end)
        {
            if (table.Count == 1)
            {
                if (table[0].Datum.Date == start.Date)
                {
                    if (table[0].EindDatum.Date == end.Date)
                    {
                        var r = new Range();
                        r.AddTable(table[0]);
                        return new List<Range>() { r };
                    }
                }
            }

            var datums = table.Select(t => t.Datum.Date).Distinct().ToList();
            datums.AddRange(table.Select(t => t.EindDatum.Date).Distinct().ToList());
            // No row starts or ends on the arrival date, so no search can begin there.
            if (!datums.Contains(start.Date))
            {
                return new();
            }

            Dijkstra.Graph running = new Dijkstra.Graph();
            foreach (var date in datums.Distinct())
            {
                running.AddNode(date);
            }

            // Sorts the rows by Datum so that the connections are added in date order.
            table.Sort((a, b) => a.Datum.CompareTo(b.Datum));
            foreach (var part in table)
            {
                if (part.Prijs == 0)
                {
                    continue;
                }

                var newRange = new Range();
                newRange.AddTable((BoekTabel)part.Clone());
                running.AddConnection(part.Datum, part.EindDatum, newRange, twoWay: false);
            }

            var dist = new Dijkstra.DistanceCalculator();
            var result = dist.CalculateDistances(running, start);
            return !result.ContainsKey(end)
                 ? new()
                 : new List<Range>() { result[end].Price == decimal.MaxValue ? new Range() : result[end] };
        }

        /// <summary>
        /// Builds the same kind of candidate chains as DetermineRangesHour, but steps one day at a
        /// time and matches rows by exact DateTime. The dates dictionary maps each end date to the
        /// ranges seeded from the start rows, and only those seeded ranges are copied when
        /// branching. Rows are removed from table only when no range extended or branched on them.
        /// </summary>
        public static List<Range> DetermineRanges(List<BoekTabel> table, DateTime start, DateTime end)
        {
            HashSet<Range> ranges = new();
            Dictionary<DateTime, List<Range>> dates = new();
            foreach (var t in table.Where(t => t.Datum == start))
            {
                Range range = new Range();
                range.AddTable(t);
                ranges.Add(range);
                if (!dates.ContainsKey(t.EindDatum))
                {
                    dates.Add(t.EindDatum, new());
                }
                dates[t.EindDatum].Add(range);
            }

            table.RemoveAll(t => t.Datum == start);
            bool added = true;

            var currentDate = start.AddDays(1);
            while (currentDate < end && table.Count > 0)
            {
                var toProcess = table.FirstOrDefault(t => t.Datum == currentDate);
                if (toProcess == null)
                {
                    currentDate = currentDate.AddDays(1);
                    // Days without a remaining row are skipped one at a time until end is reached
                    // or table is empty.
                    continue;
                }
                added = true;

                Range current;
                current = FindExisting(ranges, currentDate);

                if (current != null)
                {
                    current.AddTable((BoekTabel)toProcess.Clone());
                    added = false;
                }
                else if (dates.ContainsKey(currentDate))
                {
                    var containing = dates[currentDate];
                    foreach (var range in containing)
                    {
                        current = (Range)range.Clone();
                        current.RemoveTable(current.Count - 1);
                        current.AddTable((BoekTabel)toProcess.Clone());
                        if (!ranges.Contains(current))
                        {
                            if (ranges.NotMoreThanNumberOfItems((c) => c.Price < current.Price && c.Any(t => t.EindDatum == currentDate), 10))
                            {
                                ranges.Add(current);
                                added = false;
                            }
                        }

                    }
                }

                if (added)
                {
                    table.Remove(toProcess);
                }
            }

            return ranges.ToList();
        }
    }
}
