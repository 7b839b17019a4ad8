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
    /// Kind of a PriceAction. 030 sets Action for promotions and Discount (Korting) for discounts,
    /// 032 also CouponDiscount; PriceCalculator treats only Korting as a plain discount.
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
        StaffelKorting = Staffel,
        Korting = Discount,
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
