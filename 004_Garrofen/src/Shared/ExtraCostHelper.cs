/*
 * Turns booking data (nights, head counts per age group, pets) into a unit count for a price type.
 * DetermineAmount returns how many times an extra cost's unit price applies. It adds a manual
 * correction and counts per-X-night blocks, taking optional first and second block lengths into
 * account. PriceIsHigherThanMaxValue and PriceIsLowerThanMinValue work out a similar count without
 * the correction, divide a total price by it and compare the per-unit result with a limit. All
 * three derive persons the same way: the explicit total when given, otherwise the sum of the age
 * groups, replaced by only the flagged groups when the age filter is not Alle.
 */
using Garrofen.Data.Models;
using System;
using System.Collections.Generic;

namespace Garrofen.Shared
{
    /// <summary>
    /// Stateless helper: every method works only on its arguments, so the methods can be called in
    /// any order.
    /// </summary>
    public static class ExtraCostHelper
    {
        /// <summary>
        /// Returns the multiplier for an extra cost, chosen by prijssoort. The correction in
        /// aantalCorrectie (null counts as 0) is added to the base count before any multiplication
        /// by nights or blocks. The result is not clamped, so a negative correction can make it
        /// zero or negative.
        /// </summary>
        public static int DetermineAmount(int? aantalCorrectie, int aantalNachten,
                                          int? numberOfPersons, int? adults, int? babies, int? childs, int? youths, int? seniors,
                                          int? numberOfPets, PrijsSoort prijssoort, LeeftijdGroep leeftijd,
                                          int? perXnights, int? perXnightsFirst, int? perXnightsSecond)
        {
            // numberOfPersons wins whenever it has a value, even 0. Only when it is null are the
            // five age counts summed, each null counting as 0. Example: numberOfPersons null,
            // adults 2, childs 1, the rest null gives 3.
            var persons = numberOfPersons.HasValue ? numberOfPersons.GetValueOrDefault() : adults.GetValueOrDefault() + childs.GetValueOrDefault() + youths.GetValueOrDefault() + babies.GetValueOrDefault() + seniors.GetValueOrDefault();
            // A null or 0 block length is treated as one night, which also keeps the later
            // divisions by perXnights from dividing by zero.
            if (perXnights.GetValueOrDefault() == 0)
            {
                perXnights = 1;
            }

            // For any filter other than Alle, the total from numberOfPersons is discarded and only
            // the flagged groups are added. With adults 2 and childs 1, filter Kind gives 1 and
            // Kind | Volwassene gives 3.
            if (leeftijd != LeeftijdGroep.Alle)
            {
                persons = 0;
                if (leeftijd.HasFlag(LeeftijdGroep.Baby))
                {
                    persons = persons + babies.GetValueOrDefault();
                }
                if (leeftijd.HasFlag(LeeftijdGroep.Kind))
                {
                    persons = persons + childs.GetValueOrDefault();
                }
                if (leeftijd.HasFlag(LeeftijdGroep.Jongere))
                {
                    persons = persons + youths.GetValueOrDefault();
                }
                if (leeftijd.HasFlag(LeeftijdGroep.Volwassene))
                {
                    persons = persons + adults.GetValueOrDefault();
                }
                if (leeftijd.HasFlag(LeeftijdGroep.Senior))
                {
                    persons = persons + seniors.GetValueOrDefault();
                }
            }
            // With a block length of 1 the block count stays 1 whatever the stay length. Only
            // lengths above 1 go through the block calculation below.
            var aantalXnachten = perXnights.GetValueOrDefault(1);
            if (aantalXnachten > 1)
            {
                // The block calculation starts from the whole stay and uses up an optional first
                // block, then an optional second block, before dividing what is left by
                // perXnights.
                var remainingNights = aantalNachten;
                aantalXnachten = 0;
                // The first block counts only when its length fits in the stay. It then counts as
                // one block and its nights are taken off.
                if (perXnightsFirst.GetValueOrDefault() > 0 && perXnightsFirst <= remainingNights)
                {
                    aantalXnachten = 1;
                    remainingNights -= perXnightsFirst!.Value;
                }

                // A second block that fits sets the count to 2 and uses up its nights. One that
                // does not fit still has its nights subtracted, which can push remainingNights to
                // zero or below so that no further blocks are added.
                if (perXnightsSecond.GetValueOrDefault() > 0 && perXnightsSecond <= remainingNights)
                {
                    aantalXnachten = 2;
                    remainingNights -= perXnightsSecond!.Value;
                }
                else if (perXnightsSecond.GetValueOrDefault() > 0)
                {
                    remainingNights -= perXnightsSecond!.Value;
                }

                // Leftover nights become extra blocks: rounded down when a first block length is
                // set, rounded up otherwise. Example with perXnights 7: 10 nights and no first or
                // second block gives ceiling(10/7) = 2. With first block 3 it gives 1 + floor(7/7)
                // = 2, and 9 nights with first block 3 gives 1 + floor(6/7) = 1.
                if (remainingNights > 0)
                {
                    if (perXnightsFirst.GetValueOrDefault() > 0)
                    {
                        aantalXnachten = aantalXnachten + (int)Math.Floor((decimal)remainingNights / perXnights.GetValueOrDefault(1));
                    }
                    else
                    {
                        aantalXnachten = aantalXnachten + (int)Math.Ceiling((decimal)remainingNights / perXnights.GetValueOrDefault(1));
                    }
                }
            }

            // Each price type picks a base count and adds the correction to it. PerDag variants
            // multiply the sum by aantalNachten, and PerXDagen variants multiply it by the block
            // count.
            switch (prijssoort)
            {
                // Manual price types get no automatic quantity, whatever the correction.
                case PrijsSoort.Handmatig:
                case PrijsSoort.HandmatigPerDag:
                    {
                        return 0;
                    }
                // Per-booking style types count once, so a correction of 1 gives 2.
                case PrijsSoort.PerReservering:
                case PrijsSoort.PerAccommodatie:
                case PrijsSoort.PerObject:
                    {
                        return 1 + aantalCorrectie.GetValueOrDefault(0);
                    }

                // Uses the filtered person count worked out above.
                case PrijsSoort.PerPersoon:
                    {
                        return persons + aantalCorrectie.GetValueOrDefault(0);
                    }
                // Adults fall back to numberOfPersons only when adults is null (0 when both are
                // null), and this count ignores the age filter.
                case PrijsSoort.PerVolwassene:
                    {
                        return adults.GetValueOrDefault(numberOfPersons.GetValueOrDefault()) + aantalCorrectie.GetValueOrDefault(0);
                    }
                // Per-day types return nights plus correction, and the correction is not
                // multiplied: 5 nights with correction 1 gives 6.
                case PrijsSoort.PerDag:
                case PrijsSoort.PerAccommodatiePerDag:
                    {
                        return aantalNachten + aantalCorrectie.GetValueOrDefault(0);
                    }
                // Here the correction adjusts the head count before it is multiplied by nights: 4
                // persons, correction -1 and 3 nights gives (4 - 1) * 3 = 9.
                case PrijsSoort.PerPesoonPerDag:
                    {
                        return (persons + aantalCorrectie.GetValueOrDefault(0)) * aantalNachten;
                    }
                case PrijsSoort.PerVolwassenePerDag:
                    {
                        return (adults.GetValueOrDefault(numberOfPersons.GetValueOrDefault()) + aantalCorrectie.GetValueOrDefault(0)) * aantalNachten;
                    }
                // Child, baby, senior and pet types read their own counts directly (null as 0) and
                // are not affected by the age filter.
                case PrijsSoort.PerKind:
                    {
                        return childs.GetValueOrDefault() + aantalCorrectie.GetValueOrDefault(0);
                    }
                case PrijsSoort.PerBaby:
                    {
                        return babies.GetValueOrDefault() + aantalCorrectie.GetValueOrDefault(0);
                    }
                case PrijsSoort.PerKindPerDag:
                    {
                        return (childs.GetValueOrDefault() + aantalCorrectie.GetValueOrDefault(0)) * aantalNachten;
                    }

                case PrijsSoort.PerBabyPerDag:
                    {
                        return (babies.GetValueOrDefault() + aantalCorrectie.GetValueOrDefault(0)) * aantalNachten;
                    }
                case PrijsSoort.PerSenior:
                    {
                        return seniors.GetValueOrDefault() + aantalCorrectie.GetValueOrDefault(0);
                    }

                case PrijsSoort.PerSeniorPerDag:
                    {
                        return (seniors.GetValueOrDefault() + aantalCorrectie.GetValueOrDefault(0)) * aantalNachten;
                    }
                case PrijsSoort.PerHuisdier:
                    {
                        return numberOfPets.GetValueOrDefault() + aantalCorrectie.GetValueOrDefault(0);
                    }
                case PrijsSoort.PerHuisdierPerdag:
                    {
                        return (numberOfPets.GetValueOrDefault() + aantalCorrectie.GetValueOrDefault(0)) * aantalNachten;
                    }
                // X-night types use the block count from above, so with perXnights unset they
                // return 1 plus the correction.
                case PrijsSoort.PerXDagen:
                case PrijsSoort.PerAccommodatiePerXDagen:
                    {
                        return aantalXnachten + aantalCorrectie.GetValueOrDefault(0);
                    }
                // Example: 2 persons, 10 nights and perXnights 7 with no first or second block
                // gives 2 * 2 = 4.
                case PrijsSoort.PerPesoonPerXDagen:
                    {
                        return (persons + aantalCorrectie.GetValueOrDefault(0)) * aantalXnachten;
                    }
                case PrijsSoort.PerVolwassenePerXDagen:
                    {
                        return (adults.GetValueOrDefault(numberOfPersons.GetValueOrDefault()) + aantalCorrectie.GetValueOrDefault(0)) * aantalXnachten;
                    }
                case PrijsSoort.PerKindPerXDagen:
                    {
                        return (childs.GetValueOrDefault() + aantalCorrectie.GetValueOrDefault(0)) * aantalXnachten;
                    }
                case PrijsSoort.PerBabyPerXDagen:
                    {
                        return (babies.GetValueOrDefault() + aantalCorrectie.GetValueOrDefault(0)) * aantalXnachten;
                    }
                case PrijsSoort.PerSeniorPerXDagen:
                    {
                        return (seniors.GetValueOrDefault() + aantalCorrectie.GetValueOrDefault(0)) * aantalXnachten;
                    }
                case PrijsSoort.PerHuisdierPerXDagen:
                    {
                        return (numberOfPets.GetValueOrDefault() + aantalCorrectie.GetValueOrDefault(0)) * aantalXnachten;
                    }
                // Any price type not listed gives 0.
                default:
                    {
                        return 0;
                    }

            }
        }

        /// <summary>
        /// Reports whether price, spread over the units of maxPriceType, exceeds maxPrice per unit.
        /// Unlike DetermineAmount, it applies no correction and ignores first and second block
        /// lengths.
        /// </summary>
        public static bool PriceIsHigherThanMaxValue(PrijsSoort maxPriceType, LeeftijdGroep leeftijd, decimal maxPrice, int aantalNachten, int? numberOfPersons,
                                                     int? adults, int? childs, int? youths, int? babies, int? seniors, int? pets, decimal price, int? perXnights)
        {
            // Persons are derived the same way as in DetermineAmount: the explicit total first,
            // otherwise the sum of the age groups.
            var persons = numberOfPersons.HasValue ? numberOfPersons.GetValueOrDefault() : adults.GetValueOrDefault() + childs.GetValueOrDefault() + youths.GetValueOrDefault() + babies.GetValueOrDefault() + seniors.GetValueOrDefault();
            if (perXnights.GetValueOrDefault() == 0)
            {
                perXnights = 1;
            }
            // Blocks are the stay divided by the block length, rounded up. 10 nights with
            // perXnights 7 gives 2, and with perXnights unset (treated as 1) it gives 10. In
            // DetermineAmount, a block length of 1 gives one block instead.
            var aantalXnachten = (int)Math.Ceiling((decimal)aantalNachten / perXnights.GetValueOrDefault(1));
            // The age filter replaces the person total with only the flagged groups, as in
            // DetermineAmount.
            if (leeftijd != LeeftijdGroep.Alle)
            {
                persons = 0;
                if (leeftijd.HasFlag(LeeftijdGroep.Baby))
                {
                    persons = persons + babies.GetValueOrDefault();
                }
                if (leeftijd.HasFlag(LeeftijdGroep.Kind))
                {
                    persons = persons + childs.GetValueOrDefault();
                }
                if (leeftijd.HasFlag(LeeftijdGroep.Jongere))
                {
                    persons = persons + youths.GetValueOrDefault();
                }
                if (leeftijd.HasFlag(LeeftijdGroep.Volwassene))
                {
                    persons = persons + adults.GetValueOrDefault();
                }
                if (leeftijd.HasFlag(LeeftijdGroep.Senior))
                {
                    persons = persons + seniors.GetValueOrDefault();
                }
            }
            // The count is a long, so the final division is a decimal divided by a long. Price
            // types the switch does not handle leave it at 0.
            var aantal = 0L;
            switch (maxPriceType)
            {
                // Manual types give 0, which makes the method return false, so they are never
                // flagged.
                case PrijsSoort.Handmatig:
                    {
                        aantal = 0;
                        break;
                    }
                case PrijsSoort.PerReservering:
                    {
                        aantal = 1;
                        break;
                    }
                case PrijsSoort.PerAccommodatiePerDag:
                    {
                        aantal = aantalNachten;
                        break;
                    }
                case PrijsSoort.PerDag:
                    {
                        aantal = aantalNachten;
                        break;
                    }
                case PrijsSoort.PerPersoon:
                    {
                        aantal = persons;
                        break;
                    }
                case PrijsSoort.PerPesoonPerDag:
                    {
                        aantal = persons * aantalNachten;
                        break;
                    }
                case PrijsSoort.PerObject:
                case PrijsSoort.PerAccommodatie:
                    {
                        aantal = 1;
                        break;
                    }
                case PrijsSoort.HandmatigPerDag:
                    {
                        aantal = 0;
                        break;
                    }
                // Adults fall back to numberOfPersons only when adults is null.
                case PrijsSoort.PerVolwassene:
                    {
                        aantal = adults.GetValueOrDefault(numberOfPersons.GetValueOrDefault());
                        break;
                    }
                case PrijsSoort.PerKind:
                    {
                        aantal = childs.GetValueOrDefault();
                        break;
                    }
                case PrijsSoort.PerBaby:
                    {
                        aantal = babies.GetValueOrDefault();
                        break;
                    }
                case PrijsSoort.PerSenior:
                    {
                        aantal = seniors.GetValueOrDefault();
                        break;
                    }
                case PrijsSoort.PerVolwassenePerDag:
                    {
                        aantal = adults.GetValueOrDefault(numberOfPersons.GetValueOrDefault()) * aantalNachten;
                        break;
                    }
                case PrijsSoort.PerKindPerDag:
                    {
                        aantal = childs.GetValueOrDefault() * aantalNachten;
                        break;
                    }
                case PrijsSoort.PerBabyPerDag:
                    {
                        aantal = babies.GetValueOrDefault() * aantalNachten;
                        break;
                    }
                case PrijsSoort.PerSeniorPerDag:
                    {
                        aantal = seniors.GetValueOrDefault() * aantalNachten;
                        break;
                    }
                // Pet types count pets alone, with null as 0.
                case PrijsSoort.PerHuisdier:
                    {
                        aantal = pets.GetValueOrDefault();
                        break;
                    }
                case PrijsSoort.PerHuisdierPerdag:
                    {
                        aantal = pets.GetValueOrDefault() * aantalNachten;
                        break;
                    }
                case PrijsSoort.PerAccommodatiePerXDagen:
                    {
                        aantal = aantalXnachten;
                        break;
                    }
                case PrijsSoort.PerXDagen:
                    {
                        aantal = aantalXnachten;
                        break;
                    }
                case PrijsSoort.PerPesoonPerXDagen:
                    {
                        aantal = persons * aantalXnachten;
                        break;
                    }
                case PrijsSoort.PerVolwassenePerXDagen:
                    {
                        aantal = adults.GetValueOrDefault(numberOfPersons.GetValueOrDefault()) * aantalXnachten;
                        break;
                    }
                case PrijsSoort.PerKindPerXDagen:
                    {
                        aantal = childs.GetValueOrDefault() * aantalXnachten;
                        break;
                    }
                case PrijsSoort.PerBabyPerXDagen:
                    {
                        aantal = babies.GetValueOrDefault() * aantalXnachten;
                        break;
                    }
                case PrijsSoort.PerSeniorPerXDagen:
                    {
                        aantal = seniors.GetValueOrDefault() * aantalXnachten;
                        break;
                    }
                case PrijsSoort.PerHuisdierPerXDagen:
                    {
                        aantal = pets.GetValueOrDefault() * aantalXnachten;
                        break;
                    }

            }
            // A zero count returns false straight away. This avoids dividing by zero and means an
            // empty group, such as PerKind with no children, never exceeds the maximum.
            if (aantal == 0)
            {
                return false;
            }
            // Example: price 300, PerPesoonPerDag, 2 persons and 3 nights gives 300 / 6 = 50 per
            // unit. A maxPrice of 45 returns true, and 50 returns false because the comparison is
            // strict.
            if ((price / aantal) > maxPrice)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Mirror of PriceIsHigherThanMaxValue with the same count rules, returning true when the
        /// per-unit price falls below minPrice.
        /// </summary>
        public static bool PriceIsLowerThanMinValue(PrijsSoort minPriceType, LeeftijdGroep leeftijd, decimal minPrice, int aantalNachten, int? numberOfPersons,
                                                    int? adults, int? childs, int? youths, int? babies, int? seniors, int? pets, decimal price, int? perXnights)
        {
            // The age groups are summed in a different order than in the other methods, with the
            // same result.
            var persons = numberOfPersons.HasValue ? numberOfPersons.GetValueOrDefault() :
                          adults.GetValueOrDefault() + youths.GetValueOrDefault() + childs.GetValueOrDefault() + babies.GetValueOrDefault() + seniors.GetValueOrDefault();
            if (perXnights.GetValueOrDefault() == 0)
            {
                perXnights = 1;
            }
            // Same rounded-up block count as in PriceIsHigherThanMaxValue, without first or second
            // block lengths.
            var aantalXnachten = (int)Math.Ceiling((decimal)aantalNachten / perXnights.GetValueOrDefault(1));

            if (leeftijd != LeeftijdGroep.Alle)
            {
                persons = 0;
                if (leeftijd.HasFlag(LeeftijdGroep.Baby))
                {
                    persons = persons + babies.GetValueOrDefault();
                }
                if (leeftijd.HasFlag(LeeftijdGroep.Kind))
                {
                    persons = persons + childs.GetValueOrDefault();
                }
                if (leeftijd.HasFlag(LeeftijdGroep.Jongere))
                {
                    persons = persons + youths.GetValueOrDefault();
                }
                if (leeftijd.HasFlag(LeeftijdGroep.Volwassene))
                {
                    persons = persons + adults.GetValueOrDefault();
                }
                if (leeftijd.HasFlag(LeeftijdGroep.Senior))
                {
                    persons = persons + seniors.GetValueOrDefault();
                }
            }
            // The count mapping matches PriceIsHigherThanMaxValue case for case, with no
            // correction added.
            var aantal = 0L;
            switch (minPriceType)
            {
                case PrijsSoort.Handmatig:
                    {
                        aantal = 0;
                        break;
                    }
                case PrijsSoort.PerReservering:
                    {
                        aantal = 1;
                        break;
                    }
                case PrijsSoort.PerAccommodatiePerDag:
                    {
                        aantal = aantalNachten;
                        break;
                    }
                case PrijsSoort.PerDag:
                    {
                        aantal = aantalNachten;
                        break;
                    }
                case PrijsSoort.PerPersoon:
                    {
                        aantal = persons;
                        break;
                    }
                case PrijsSoort.PerPesoonPerDag:
                    {
                        aantal = persons * aantalNachten;
                        break;
                    }
                case PrijsSoort.PerObject:
                case PrijsSoort.PerAccommodatie:
                    {
                        aantal = 1;
                        break;
                    }
                case PrijsSoort.HandmatigPerDag:
                    {
                        aantal = 0;
                        break;
                    }
                case PrijsSoort.PerVolwassene:
                    {
                        aantal = adults.GetValueOrDefault(numberOfPersons.GetValueOrDefault());
                        break;
                    }
                case PrijsSoort.PerKind:
                    {
                        aantal = childs.GetValueOrDefault();
                        break;
                    }
                case PrijsSoort.PerBaby:
                    {
                        aantal = babies.GetValueOrDefault();
                        break;
                    }
                case PrijsSoort.PerSenior:
                    {
                        aantal = seniors.GetValueOrDefault();
                        break;
                    }
                case PrijsSoort.PerVolwassenePerDag:
                    {
                        aantal = adults.GetValueOrDefault(numberOfPersons.GetValueOrDefault()) * aantalNachten;
                        break;
                    }
                case PrijsSoort.PerKindPerDag:
                    {
                        aantal = childs.GetValueOrDefault() * aantalNachten;
                        break;
                    }
                case PrijsSoort.PerBabyPerDag:
                    {
                        aantal = babies.GetValueOrDefault() * aantalNachten;
                        break;
                    }
                case PrijsSoort.PerSeniorPerDag:
                    {
                        aantal = seniors.GetValueOrDefault() * aantalNachten;
                        break;
                    }
                case PrijsSoort.PerHuisdier:
                    {
                        aantal = pets.GetValueOrDefault();
                        break;
                    }
                case PrijsSoort.PerHuisdierPerdag:
                    {
                        aantal = pets.GetValueOrDefault() * aantalNachten;
                        break;
                    }
                case PrijsSoort.PerAccommodatiePerXDagen:
                    {
                        aantal = aantalXnachten;
                        break;
                    }
                case PrijsSoort.PerXDagen:
                    {
                        aantal = aantalXnachten;
                        break;
                    }
                case PrijsSoort.PerPesoonPerXDagen:
                    {
                        aantal = persons * aantalXnachten;
                        break;
                    }
                case PrijsSoort.PerVolwassenePerXDagen:
                    {
                        aantal = adults.GetValueOrDefault(numberOfPersons.GetValueOrDefault()) * aantalXnachten;
                        break;
                    }
                case PrijsSoort.PerKindPerXDagen:
                    {
                        aantal = childs.GetValueOrDefault() * aantalXnachten;
                        break;
                    }
                case PrijsSoort.PerBabyPerXDagen:
                    {
                        aantal = babies.GetValueOrDefault() * aantalXnachten;
                        break;
                    }
                case PrijsSoort.PerSeniorPerXDagen:
                    {
                        aantal = seniors.GetValueOrDefault() * aantalXnachten;
                        break;
                    }
                case PrijsSoort.PerHuisdierPerXDagen:
                    {
                        aantal = pets.GetValueOrDefault() * aantalXnachten;
                        break;
                    }
            }
            // A zero count returns false here too, so an absent group is never reported as below
            // the minimum.
            if (aantal == 0)
            {
                return false;
            }
            // Strict comparison: price 120 over 4 units is 30 per unit, so a minPrice of 30
            // returns false and 31 returns true.
            if ((price / aantal) < minPrice)
            {
                return true;
            }
            return false;
        }

    }
}
