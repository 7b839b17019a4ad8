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

    public enum ActionType
    {
        Altijd,
        Staffel,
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
        Zondag = 1 << 6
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
