/*
 * Holds the pricing result types. Rateplan names a surcharge, with a percentage flag and the price
 * IDs it applies to. PriceResult gathers the outcome: the Range of price parts used, actions and
 * discounts, final price, discount amount, possible rate plans and a calculation text. Every
 * collection in both types starts empty rather than null.
 */
using System;
using System.Collections.Generic;

namespace Garrofen.Shared
{
    public class Rateplan
    {
        public Rateplan()
        {
            PriceIds = new List<int>();
        }

        public int RateplanID { get; set; }

        public string Name { get; set; }

        public bool IsPercentage { get; set; }

        public decimal Toeslag { get; set; }

        public List<int> PriceIds { get; set; }
    }

    /// <summary>
    /// Records an action together with the price before and after it.
    /// </summary>
    public class UsedDiscount
    {
        public Action UsedAction { get; set; }

        public decimal PriceBefore { get; set; }

        public decimal PriceAfter { get; set; }
    }

    public class PriceResult
    {
        public PriceResult()
        {
            PossibleRateplans = new List<Rateplan>();
        }

        /// <summary>
        /// Starts as an empty Range with Price 0, so totals can be built with AddTable right away.
        /// </summary>
        public Range UsedPriceParts { get; set; } = new Range();
        public List<PriceAction> UsedActions { get; set; } = new List<PriceAction>();
        public List<PriceAction> UsedDiscounts { get; set; } = new List<PriceAction>();
        public decimal Price { get; set; }
        public decimal DiscountAmount { get; set; }
        public List<Rateplan> PossibleRateplans { get; set; }
        public string Calculation { get; set; }
    }
}
