using System;

namespace Garrofen.Shared
{
    public enum AankomstVertrek
    {
        Aankomst,
        Vertrek
    }

    public enum DiscountType
    {
        Day,
        Person,
        Percent,
        Amount,
        AmountPerPerson,
        AmountPerDay,
        AmountPerPersonPerDay,
        PercentagePerDay
    }

    /// <summary>
    /// Kind of a PriceAction. 030 sets Action for a plain percentage or amount (Soort Altijd,
    /// Leeftijd...) and Discount for a tiered one (Soort Staffel...), which its price breakdown
    /// calls StaffelKorting; PriceCalculator takes a Korting's own percentage or amount and
    /// the tiers of every other kind. 032 also sets CouponDiscount.
    /// </summary>
    public enum ActionType
    {
        Altijd,
        Staffel,
        Discount,
        CouponDiscount,
        PackageDiscount,
        CouponPackage,
        Action = Altijd,
        StaffelKorting = Discount,
        Korting = Altijd,
    }

    public enum DiscountAmountType
    {
        Day,
        Person
    }

    [Flags]
    public enum AankomstDagen
    {
        none = 0,
        Maandag = 1 << 0,
        Dinsdag = 1 << 1,
        Woensdag = 1 << 2,
        Donderdag = 1 << 3,
        Vrijdag = 1 << 4,
        Zaterdag = 1 << 5,
        Zondag = 1 << 6,
        /// <summary>
        /// English names, as 032's ChannelHelperBase writes them.
        /// </summary>
        None = none,
        Monday = Maandag,
        Tuesday = Dinsdag,
        Wednesday = Woensdag,
        Thursday = Donderdag,
        Friday = Vrijdag,
        Saturday = Zaterdag,
        Sunday = Zondag
    }

    [Flags]
    public enum BoekbaarPerioden
    {
        none = 0,
        Dag = 1 << 0,
        Weekend = 1 << 1,
        Midweek = 1 << 2,
        Week = 1 << 3,
        Periode = 1 << 4,
        KortWeekend = 1 << 5,
        KortWeekendZaterdag = 1 << 6,
        MidweekLang = 1 << 7
    }
}
