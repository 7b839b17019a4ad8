/*
 * Carries the settings of one price action as mutable data with no logic. It holds a name and ID,
 * an ActionType, ArrivalDays, two dates (Vanaf and TotEnMet) and several optional decimal prices
 * such as Dagprijs and Weekprijs. It also holds an optional Percentage or KortingBedrag, boolean
 * flags and a list of quantity discounts.
 */
using Garrofen.Data.Models;
using System;
using System.Collections.Generic;

namespace Garrofen.Shared
{
    public class PriceAction
    {
        public List<QuantityDiscount>? QuantityDiscounts
        {
            get;
            set;
        }
        /// <summary>
        /// The constructor starts QuantityDiscounts as an empty list, so a new instance has a
        /// non-null list even though the property is nullable and can later be set to null.
        /// </summary>
        public PriceAction()
        {
            QuantityDiscounts = new List<QuantityDiscount>();
        }
        public string? Naam
        {
            get;
            set;
        }
        public bool IsCumulative
        {
            get;
            set;
        }
        public ActionType ActionType
        {
            get;
            set;
        }
        public AankomstDagen ArrivalDays
        {
            get;
            set;
        }
        /// <summary>
        /// The price and discount fields are nullable, so an unset value (null) stays distinct from
        /// an explicit 0.
        /// </summary>
        public decimal? Dagprijs
        {
            get;
            set;
        }
        public decimal? Kortweekendprijs
        {
            get;
            set;
        }
        public decimal? Midweekprijs
        {
            get;
            set;
        }
        public decimal? Percentage
        {
            get;
            set;
        }
        public decimal? KortingBedrag
        {
            get;
            set;
        }
        public bool BedragenKorting
        {
            get;
            set;
        }
        public decimal? KortweekendZaterdagPrijs
        {
            get;
            set;
        }
        public decimal? MidweekLangPrijs
        {
            get;
            set;
        }
        public decimal? PeriodePrijs
        {
            get;
            set;
        }
        public DateTime TotEnMet
        {
            get;
            set;
        }
        public DateTime Vanaf
        {
            get;
            set;
        }
        public decimal? Weekendprijs
        {
            get;
            set;
        }
        public decimal? Weekprijs
        {
            get;
            set;
        }
        public int ID
        {
            get;
            set;
        }
        /// <summary>
        /// ToegepasteKorting is a non-nullable decimal that starts at 0, unlike the optional price
        /// fields above.
        /// </summary>
        public decimal ToegepasteKorting { get; set; }

        public bool MagCombineren { get; set; }
        public bool AlleenOverVerblijfperiode { get; set; }
    }
}
