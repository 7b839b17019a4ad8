/*
 * Holds one price row that is valid from Vanaf through TotEnMet. It has nullable prices per period
 * type and two flag sets stored as nullable ints: allowed arrival days and bookable period types.
 * The two OrDefault helpers turn a null or zero flag value into a full default set. The two
 * MagReserveren checks then use those sets to decide whether a given arrival or departure date
 * fits the row. Dates outside the row's validity always pass, so only the row covering a date can
 * reject it.
 */
using System;

namespace Garrofen.Shared
{
    public class Prices 
    {
        public Prices()
        {
        }

        public Int32? Aankomstdagen { get; set; }

        public Int32? BoekbaarPerioden { get; set; }

        public Decimal? Dagprijs { get; set; }

        public Decimal? Kortweekendprijs { get; set; }

        public Decimal? KortweekendZaterdagPrijs { get; set; }

        public Decimal? MidweekLangPrijs { get; set; }

        public Decimal? Midweekprijs { get; set; }

        public Decimal? PeriodePrijs { get; set; }

        public bool PrijsPerPersoon { get; set; }

        public DateTime TotEnMet { get; set; }

        public DateTime Vanaf { get; set; }

        public Decimal? Weekendprijs { get; set; }

        public Decimal? Weekprijs { get; set; }

        public Boolean NietInbegrepen { get; set; }

        /// <summary>
        /// A null or zero value becomes every listed period type. KortWeekendZaterdag is not in
        /// that default, so checks that need it pass only when it is set explicitly.
        /// </summary>
        public BoekbaarPerioden GetBoekbaarPeriodenOrDefault()
        {
            var bookable = (BoekbaarPerioden)(BoekbaarPerioden ?? 0);
            return bookable == 0 ? Garrofen.Shared.BoekbaarPerioden.Dag | Garrofen.Shared.BoekbaarPerioden.Weekend | Garrofen.Shared.BoekbaarPerioden.Week | Garrofen.Shared.BoekbaarPerioden.Midweek | Garrofen.Shared.BoekbaarPerioden.MidweekLang | Garrofen.Shared.BoekbaarPerioden.KortWeekend | Garrofen.Shared.BoekbaarPerioden.Periode : bookable;
        }

        /// <summary>
        /// A null or zero value becomes all seven weekdays, so an unset row accepts arrivals on any
        /// day.
        /// </summary>
        public AankomstDagen GetAankomstDagenOrDefault()
        {
            var arrivalDays = (AankomstDagen)(Aankomstdagen ?? 0);
            return arrivalDays == 0 ? AankomstDagen.Maandag | AankomstDagen.Dinsdag | AankomstDagen.Woensdag | AankomstDagen.Donderdag | AankomstDagen.Vrijdag | AankomstDagen.Zaterdag | AankomstDagen.Zondag : arrivalDays;
        }

        /// <summary>
        /// Answers whether a stay may end on this date under this row. A departure before Vanaf or
        /// after TotEnMet is not governed by the row and returns true. The comparison uses full
        /// DateTime values, so times of day count here.
        /// </summary>
        public Boolean MagReserverenOpMetVertrekDatum(DateTime vertrek)
        {
            if (Vanaf > vertrek || TotEnMet < vertrek)
            {
                return true;
            }

            var arrivalDays = GetAankomstDagenOrDefault();
            var bookable = GetBoekbaarPeriodenOrDefault();

            // When whole-period booking is allowed, departing on the row's last day is always
            // accepted, whatever the weekday.
            if (Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.Periode))
            {
                if (TotEnMet.Date == vertrek.Date)
                {
                    return true;
                }
            }

            // Each case tests the departure weekday's own arrival flag with Dag or Week. A few
            // days also accept an earlier arrival day: Friday with KortWeekend for Sunday, and
            // Monday with Midweek or MidweekLang for Friday or Saturday. For example, with only
            // Vrijdag as arrival day and Weekend bookable, a Monday departure passes through the
            // second check, while a Sunday departure returns false. Convert.ToBoolean is true when
            // the masked flags are nonzero.
            switch (vertrek.DayOfWeek)
            {
                case DayOfWeek.Sunday:
                    return (((arrivalDays & AankomstDagen.Zondag) == AankomstDagen.Zondag) && (Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.Dag) || Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.Week))) || (Convert.ToBoolean(arrivalDays & AankomstDagen.Vrijdag) && Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.KortWeekend));

                case DayOfWeek.Monday:
                    if (((arrivalDays & AankomstDagen.Maandag) == AankomstDagen.Maandag) && (Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.Dag) || Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.Week)))
                    {
                        // woensdag t/m maandag, dinsdag t/m maandag, etc etc
                        return true;
                    }
                    if (Convert.ToBoolean(arrivalDays & AankomstDagen.Vrijdag) && Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.Weekend))
                    {
                        // vrijdag t/m maandag.
                        return true;
                    }
                    // Saturday arrival with KortWeekendZaterdag is the third way to end on a
                    // Monday; it needs that flag set explicitly, because the default set leaves it
                    // out.
                    if (Convert.ToBoolean(arrivalDays & AankomstDagen.Zaterdag) && Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.KortWeekendZaterdag))
                    {
                        return true;
                    }
                    return false;

                case DayOfWeek.Tuesday:
                    return ((arrivalDays & AankomstDagen.Dinsdag) == AankomstDagen.Dinsdag) && (Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.Dag) || Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.Week));

                case DayOfWeek.Wednesday:
                    return ((arrivalDays & AankomstDagen.Woensdag) == AankomstDagen.Woensdag) && (Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.Dag) || Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.Week));

                case DayOfWeek.Thursday:
                    return ((arrivalDays & AankomstDagen.Donderdag) == AankomstDagen.Donderdag) && (Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.Dag) || Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.Week));

                case DayOfWeek.Friday:
                    return (((arrivalDays & AankomstDagen.Vrijdag) == AankomstDagen.Vrijdag) && (Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.Dag) || Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.Week))) || (Convert.ToBoolean(arrivalDays & AankomstDagen.Maandag) && Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.Midweek));

                case DayOfWeek.Saturday:
                    return (((arrivalDays & AankomstDagen.Zaterdag) == AankomstDagen.Zaterdag) && (Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.Dag) || Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.Week))) || (Convert.ToBoolean(arrivalDays & AankomstDagen.Maandag) && Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.MidweekLang));

                default:
                    return false;
            }
        }

        /// <summary>
        /// Same structure as the departure check, keyed on the arrival date. Dates outside Vanaf to
        /// TotEnMet pass, and with Periode set, arriving on Vanaf's date passes.
        /// </summary>
        public Boolean MagReserverenOpAankomstDatum(DateTime start)
        {
            if (Vanaf > start || TotEnMet < start)
            {
                return true;
            }

            var arrivalDays = GetAankomstDagenOrDefault();
            var bookable = GetBoekbaarPeriodenOrDefault();

            if (Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.Periode))
            {
                if (Vanaf.Date == start.Date)
                {
                    return true;
                }
            }

            // Unlike the departure check, every case first requires the arrival weekday itself to
            // be an allowed arrival day. Monday then also accepts Midweek or MidweekLang, Friday
            // accepts KortWeekend or Weekend, and Saturday accepts KortWeekendZaterdag, in
            // addition to Dag or Week.
            switch (start.DayOfWeek)
            {
                case DayOfWeek.Sunday:
                    return ((arrivalDays & AankomstDagen.Zondag) == AankomstDagen.Zondag) && (Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.Dag) || Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.Week));

                case DayOfWeek.Monday:
                    return ((arrivalDays & AankomstDagen.Maandag) == AankomstDagen.Maandag) && ((Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.Dag) || Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.Week)) || Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.Midweek) || Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.MidweekLang));

                case DayOfWeek.Tuesday:
                    return ((arrivalDays & AankomstDagen.Dinsdag) == AankomstDagen.Dinsdag) && (Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.Dag) || Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.Week));

                case DayOfWeek.Wednesday:
                    return ((arrivalDays & AankomstDagen.Woensdag) == AankomstDagen.Woensdag) && (Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.Dag) || Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.Week));

                case DayOfWeek.Thursday:
                    return ((arrivalDays & AankomstDagen.Donderdag) == AankomstDagen.Donderdag) && (Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.Dag) || Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.Week));

                case DayOfWeek.Friday:
                    return ((arrivalDays & AankomstDagen.Vrijdag) == AankomstDagen.Vrijdag) && ((Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.Dag) || Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.Week)) || Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.KortWeekend) || Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.Weekend));

                case DayOfWeek.Saturday:
                    return ((arrivalDays & AankomstDagen.Zaterdag) == AankomstDagen.Zaterdag) && ((Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.Dag) || Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.Week)) || Convert.ToBoolean(bookable & Garrofen.Shared.BoekbaarPerioden.KortWeekendZaterdag));

                default:
                    return false;
            }
        }
    }
}
