/*
 * Derives the restriction for one date under a given rate plan (Rateplan). It copies the date's
 * Boekingstabel and then tightens the copy with the plan's closed entry for that date. It also
 * applies the plan's weekday minimum and maximum stay and its arrival, departure and active-day
 * bitmasks. The input Boekingstabel is only read and never written. A positive MaxStayOverride on
 * the input is applied last and replaces the computed maximum stay.
 */
using Garrofen.Data.Models;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Garrofen.Shared
{
    public static class RateHelper
    {
        /// <summary>
        /// The restrictions have to be merged together with the rateplan involved.
        /// We need a new restriction, not change the original one, hence the new copy
        /// </summary>

        public static Boekingstabel AdjustBoekingsTabelRestrictionsAccoringToRateplan(Data.Models.Rateplan rateplan, Boekingstabel boekingstabel)
        {
            // With no rate plan there is nothing to merge, so the original instance itself is
            // returned rather than a copy; callers must not assume they got a fresh object.
            if (rateplan == null) return boekingstabel;
            // A null restriction is passed straight back, so the result is null.
            if (boekingstabel == null) return boekingstabel;

            // Only the seven fields below are carried over; any other member of the new object
            // keeps whatever its constructor sets.
            var newboekingstabel = new Boekingstabel();
            newboekingstabel.IsAankomstDag = boekingstabel.IsAankomstDag;
            newboekingstabel.IsVertrekDag = boekingstabel.IsVertrekDag;
            newboekingstabel.Uitgeschakeld = boekingstabel.Uitgeschakeld;
            newboekingstabel.MinimumAantalNachten = boekingstabel.MinimumAantalNachten;
            newboekingstabel.MaxStay = boekingstabel.MaxStay;
            newboekingstabel.Datum = boekingstabel.Datum;
            newboekingstabel.EindDatum = boekingstabel.EindDatum;

            if (rateplan.RateplanClosed != null)
            {
                // The closed entry's date part is matched against Datum as it stands, so a Datum
                // with a time part matches no entry. The first match sets Uitgeschakeld outright,
                // which can reopen a date as well as close it, before the weekday rules below run.
                var rateplanclosed = rateplan.RateplanClosed.Where(r => r.Datum.Date == boekingstabel.Datum).FirstOrDefault();
                if (rateplanclosed != null)
                {
                    newboekingstabel.Uitgeschakeld = rateplanclosed.Closed;
                }
            }

            // Each weekday uses that day's plan fields and one bit: Monday 1, Tuesday 2, Wednesday
            // 4, Thursday 8, Friday 16, Saturday 32, Sunday 64. The default branch cannot be
            // reached for a DayOfWeek value.
            switch (newboekingstabel.Datum.DayOfWeek)
            {
                case System.DayOfWeek.Monday:
                    // Minimum stay can only rise. With a table value of 2, a MinStayMa of 3 gives
                    // 3, while a MinStayMa of 1 or null keeps 2.
                    newboekingstabel.MinimumAantalNachten = Math.Max(rateplan.MinStayMa ?? newboekingstabel.MinimumAantalNachten, newboekingstabel.MinimumAantalNachten);
                    // Maximum stay can only shrink. A plan value of 7 with a table value of 5
                    // gives 5. A plan value of 7 with a null table value gives 7. A null plan
                    // value keeps the table value, even if that is null.
                    newboekingstabel.MaxStay = rateplan.MaxStayMa != null ? Math.Min(rateplan.MaxStayMa.Value, newboekingstabel.MaxStay ?? rateplan.MaxStayMa.Value) : newboekingstabel.MaxStay;
                    // A null or zero bitmask sets no arrival-day limit. Otherwise the day stays an
                    // arrival day only if the table allowed it and the plan's bit is set. For
                    // example, Aankomstdagen 5 (bits 1 and 4) keeps a Monday true but would turn a
                    // Tuesday false.
                    if (rateplan.Aankomstdagen.GetValueOrDefault() != 0) newboekingstabel.IsAankomstDag = newboekingstabel.IsAankomstDag ? (rateplan.Aankomstdagen.Value & 1) == 1 : false;
                    // A null departure flag counts as allowed, so it takes the plan's bit. A false
                    // flag stays false whatever the plan says.
                    if (rateplan.Vertrekdagen.GetValueOrDefault() != 0) newboekingstabel.IsVertrekDag = (newboekingstabel.IsVertrekDag ?? true) ? (rateplan.Vertrekdagen.Value & 1) == 1 : false;
                    // An already disabled date stays disabled. Otherwise the date becomes disabled
                    // when the plan's active-day bit is clear. For example, Actiefdagen 31 (Monday
                    // to Friday) disables a Saturday, because bit 32 is not set.
                    if (rateplan.Actiefdagen.GetValueOrDefault() != 0) newboekingstabel.Uitgeschakeld = newboekingstabel.Uitgeschakeld == true ? true : !((rateplan.Actiefdagen.Value & 1) == 1);
                    break;
                case System.DayOfWeek.Tuesday:
                    newboekingstabel.MinimumAantalNachten = Math.Max(rateplan.MinStayDi ?? newboekingstabel.MinimumAantalNachten, newboekingstabel.MinimumAantalNachten);
                    newboekingstabel.MaxStay = rateplan.MaxStayDi != null ? Math.Min(rateplan.MaxStayDi.Value, newboekingstabel.MaxStay ?? rateplan.MaxStayDi.Value) : newboekingstabel.MaxStay;
                    if (rateplan.Aankomstdagen.GetValueOrDefault() != 0) newboekingstabel.IsAankomstDag = newboekingstabel.IsAankomstDag ? (rateplan.Aankomstdagen.Value & 2) == 2 : false;
                    if (rateplan.Vertrekdagen.GetValueOrDefault() != 0) newboekingstabel.IsVertrekDag = (newboekingstabel.IsVertrekDag ?? true) ? (rateplan.Vertrekdagen.Value & 2) == 2 : false;
                    if (rateplan.Actiefdagen.GetValueOrDefault() != 0) newboekingstabel.Uitgeschakeld = newboekingstabel.Uitgeschakeld == true ? true : !((rateplan.Actiefdagen.Value & 2) == 2);
                    break;
                case System.DayOfWeek.Wednesday:
                    newboekingstabel.MinimumAantalNachten = Math.Max(rateplan.MinStayWo ?? newboekingstabel.MinimumAantalNachten, newboekingstabel.MinimumAantalNachten);
                    newboekingstabel.MaxStay = rateplan.MaxStayWo != null ? Math.Min(rateplan.MaxStayWo.Value, newboekingstabel.MaxStay ?? rateplan.MaxStayWo.Value) : newboekingstabel.MaxStay;
                    if (rateplan.Aankomstdagen.GetValueOrDefault() != 0) newboekingstabel.IsAankomstDag = newboekingstabel.IsAankomstDag ? (rateplan.Aankomstdagen.Value & 4) == 4 : false;
                    if (rateplan.Vertrekdagen.GetValueOrDefault() != 0) newboekingstabel.IsVertrekDag = (newboekingstabel.IsVertrekDag ?? true) ? (rateplan.Vertrekdagen.Value & 4) == 4 : false;
                    if (rateplan.Actiefdagen.GetValueOrDefault() != 0) newboekingstabel.Uitgeschakeld = newboekingstabel.Uitgeschakeld == true ? true : !((rateplan.Actiefdagen.Value & 4) == 4);
                    break;
                case System.DayOfWeek.Thursday:
                    newboekingstabel.MinimumAantalNachten = Math.Max(rateplan.MinStayDo ?? newboekingstabel.MinimumAantalNachten, newboekingstabel.MinimumAantalNachten);
                    newboekingstabel.MaxStay = rateplan.MaxStayDo != null ? Math.Min(rateplan.MaxStayDo.Value, newboekingstabel.MaxStay ?? rateplan.MaxStayDo.Value) : newboekingstabel.MaxStay;
                    if (rateplan.Aankomstdagen.GetValueOrDefault() != 0) newboekingstabel.IsAankomstDag = newboekingstabel.IsAankomstDag ? (rateplan.Aankomstdagen.Value & 8) == 8 : false;
                    if (rateplan.Vertrekdagen.GetValueOrDefault() != 0) newboekingstabel.IsVertrekDag = (newboekingstabel.IsVertrekDag ?? true) ? (rateplan.Vertrekdagen.Value & 8) == 8 : false;
                    if (rateplan.Actiefdagen.GetValueOrDefault() != 0) newboekingstabel.Uitgeschakeld = newboekingstabel.Uitgeschakeld == true ? true : !((rateplan.Actiefdagen.Value & 8) == 8);
                    break;
                case System.DayOfWeek.Friday:
                    newboekingstabel.MinimumAantalNachten = Math.Max(rateplan.MinStayVr ?? newboekingstabel.MinimumAantalNachten, newboekingstabel.MinimumAantalNachten);
                    newboekingstabel.MaxStay = rateplan.MaxStayVr != null ? Math.Min(rateplan.MaxStayVr.Value, newboekingstabel.MaxStay ?? rateplan.MaxStayVr.Value) : newboekingstabel.MaxStay;
                    if (rateplan.Aankomstdagen.GetValueOrDefault() != 0) newboekingstabel.IsAankomstDag = newboekingstabel.IsAankomstDag ? (rateplan.Aankomstdagen.Value & 16) == 16 : false;
                    if (rateplan.Vertrekdagen.GetValueOrDefault() != 0) newboekingstabel.IsVertrekDag = (newboekingstabel.IsVertrekDag ?? true) ? (rateplan.Vertrekdagen.Value & 16) == 16 : false;
                    if (rateplan.Actiefdagen.GetValueOrDefault() != 0) newboekingstabel.Uitgeschakeld = newboekingstabel.Uitgeschakeld == true ? true : !((rateplan.Actiefdagen.Value & 16) == 16);
                    break;
                case System.DayOfWeek.Saturday:
                    newboekingstabel.MinimumAantalNachten = Math.Max(rateplan.MinStayZa ?? newboekingstabel.MinimumAantalNachten, newboekingstabel.MinimumAantalNachten);
                    newboekingstabel.MaxStay = rateplan.MaxStayZa != null ? Math.Min(rateplan.MaxStayZa.Value, newboekingstabel.MaxStay ?? rateplan.MaxStayZa.Value) : newboekingstabel.MaxStay;
                    if (rateplan.Aankomstdagen.GetValueOrDefault() != 0) newboekingstabel.IsAankomstDag = newboekingstabel.IsAankomstDag ? (rateplan.Aankomstdagen.Value & 32) == 32 : false;
                    if (rateplan.Vertrekdagen.GetValueOrDefault() != 0) newboekingstabel.IsVertrekDag = (newboekingstabel.IsVertrekDag ?? true) ? (rateplan.Vertrekdagen.Value & 32) == 32 : false;
                    if (rateplan.Actiefdagen.GetValueOrDefault() != 0) newboekingstabel.Uitgeschakeld = newboekingstabel.Uitgeschakeld == true ? true : !((rateplan.Actiefdagen.Value & 32) == 32);
                    break;
                // Sunday takes bit 64, the highest of the seven bits, even though DayOfWeek
                // numbers Sunday as 0.
                case System.DayOfWeek.Sunday:
                    newboekingstabel.MinimumAantalNachten = Math.Max(rateplan.MinStayZo ?? newboekingstabel.MinimumAantalNachten, newboekingstabel.MinimumAantalNachten);
                    newboekingstabel.MaxStay = rateplan.MaxStayZo != null ? Math.Min(rateplan.MaxStayZo.Value, newboekingstabel.MaxStay ?? rateplan.MaxStayZo.Value) : newboekingstabel.MaxStay;
                    if (rateplan.Aankomstdagen.GetValueOrDefault() != 0) newboekingstabel.IsAankomstDag = newboekingstabel.IsAankomstDag ? (rateplan.Aankomstdagen.Value & 64) == 64 : false;
                    if (rateplan.Vertrekdagen.GetValueOrDefault() != 0) newboekingstabel.IsVertrekDag = (newboekingstabel.IsVertrekDag ?? true) ? (rateplan.Vertrekdagen.Value & 64) == 64 : false;
                    if (rateplan.Actiefdagen.GetValueOrDefault() != 0) newboekingstabel.Uitgeschakeld = newboekingstabel.Uitgeschakeld == true ? true : !((rateplan.Actiefdagen.Value & 64) == 64);
                    break;
                default:
                    break;
            }

            // A null override falls back to the computed MaxStay, with null counted as 0, so the
            // test checks the value that would be written. Override 10 with computed 5 gives 10,
            // even though that is larger. Override 0 or below keeps 5. Null override and null
            // MaxStay give 0, so MaxStay stays null.
            if (boekingstabel.MaxStayOverride.GetValueOrDefault(newboekingstabel.MaxStay.GetValueOrDefault()) > 0)
            {
                newboekingstabel.MaxStay = boekingstabel.MaxStayOverride.GetValueOrDefault(newboekingstabel.MaxStay.GetValueOrDefault());
            }

            return newboekingstabel;
        }
    }
}
