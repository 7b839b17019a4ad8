/*
 * Builds a weekly revenue report for a run of weeks from a start date, and for the same weeks 52
 * weeks earlier, using the accommodation, status, reservation and splitting helpers of
 * GetBoekingsstandHandler. Handle first creates one WeekOmzet per week with its ISO week number
 * and realized flags. It then adds each reservation line's parts into the week their date falls
 * in: rent lines go to revenue, nights and bookings, and extra-cost lines go to cost. A last pass
 * turns the weekly figures into running totals.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data.Entity;
using System.Globalization;

namespace Garrofen.Business.Handlers.Reports
{
    public partial class GetOmzetverloopHandler : IHandle<GetOmzetverloopRequest, OmzetVerloop>
    {
        private readonly IUnitOfWork _unitOfWork;

        public GetOmzetverloopHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
        }

        /// <summary>
        /// Shifting Monday to Wednesday forward three days puts the date on the Thursday side of
        /// its Monday-based week, so FirstFourDayWeek numbering matches ISO 8601 at year
        /// boundaries. Other rules are passed through unchanged.
        /// </summary>
        public static int GetIso8601WeekOfYear(DateTime time, CalendarWeekRule calendarWeekRule)
        {
            DayOfWeek day = CultureInfo.InvariantCulture.Calendar.GetDayOfWeek(time);
            if (day >= DayOfWeek.Monday && day <= DayOfWeek.Wednesday && calendarWeekRule == CalendarWeekRule.FirstFourDayWeek)
            {
                time = time.AddDays(3);
            }

            // Return the week of our adjusted day
            return CultureInfo.InvariantCulture.Calendar.GetWeekOfYear(time, calendarWeekRule, DayOfWeek.Monday);
        }

        /// <summary>
        /// Rent and extra costs per week for Weeknummer weeks (52 when not given) from Start, and
        /// for the same weeks 52 weeks earlier, with running totals. Statuses, reference date and
        /// date type as the booking position; a week is realized once it ended by the reference
        /// date (today when none).
        /// </summary>
        public OmzetVerloop Handle(GetOmzetverloopRequest message)
        {
            // A reference date not after DateTime.MinValue counts as none. Realized weeks are then
            // judged against today, and the reservations are read without a reference date.
            var peil = message.Peildatum > DateTime.MinValue ? message.Peildatum : null;
            var accIds = GetBoekingsstandHandler.Accommodaties(_unitOfWork, message.Groups, false, null).Select(a => a.ID).ToList();
            var statussen = GetBoekingsstandHandler.Statussen(message.ShowOptions, message.ShowConfirmations);
            int weken = message.Weeknummer > 0 ? message.Weeknummer : 52;
            var start = message.Start.Date;
            var einde = (peil ?? DateTime.Today).Date;
            var result = new OmzetVerloop();
            // Week i covers start + 7i through the day before start + 7i + 7, and is realized once
            // that end day is on or before einde. Last year's flag shifts the end back 364 days, a
            // whole number of weeks, so weekdays line up.
            for (int i = 0; i < weken; i++)
                result.WeekOmzet.Add(new WeekOmzet
                {
                    Weeknummer = GetIso8601WeekOfYear(start.AddDays(7 * i), CalendarWeekRule.FirstFourDayWeek),
                    IsRealized = start.AddDays(7 * i + 7) <= einde,
                    IsRealizedLastYear = start.AddDays(7 * i + 7 - 364) <= einde
                });
            foreach (var vorigJaar in new[] { false, true })
            {
                // Last year's pass starts 364 days earlier and uses a reference date one calendar
                // year earlier.
                var van = vorigJaar ? start.AddDays(-364) : start;
                foreach (var r in GetBoekingsstandHandler.Reserveringen(_unitOfWork, accIds, statussen, van, van.AddDays(7 * weken), vorigJaar ? peil?.AddYears(-1) : peil))
                    foreach (var regel in r.ReserveringRegel)
                    {
                        // Only accommodation lines for the selected accommodations count as rent.
                        // Other lines count only when they have extra costs, and those go to cost.
                        bool huur = regel.RegelSoort == RegelSoort.Accommodatie && regel.Accommodatie != null && accIds.Contains(regel.Accommodatie.Value);
                        if (!huur && regel.Extrakosten == null) continue;
                        foreach (var deel in GetBoekingsstandHandler.Delen(r, message.DateType))
                        {
                            // Each part is placed in a week by whole weeks from van to its Item1
                            // date; 10 days after van gives week 1. Parts outside the run are
                            // dropped.
                            int w = (int)Math.Floor((deel.Item1 - van).TotalDays / 7);
                            if (w < 0 || w >= weken) continue;
                            var week = result.WeekOmzet[w];
                            // Item2 scales the line price. For rent lines only, Item3 gives
                            // nights, multiplied by the party size when GuestNights is set, and
                            // Item4 counts one booking.
                            var bedrag = (message.ExclBtw ? regel.PrijsExclusief : regel.PrijsInclusief) * deel.Item2;
                            var nachten = huur ? deel.Item3 * (message.GuestNights ? r.AantalPersonen : 1) : 0;
                            var boekingen = huur && deel.Item4 ? 1 : 0;
                            if (vorigJaar)
                            {
                                if (huur) week.RevenueLastYear += bedrag; else week.CostLastYear += bedrag;
                                week.NumberOfGuestNightsLastYear += nachten;
                                week.NumberOfBookingsLastYear += boekingen;
                            }
                            else
                            {
                                if (huur) week.Revenue += bedrag; else week.Cost += bedrag;
                                week.NumberOfGuestNights += nachten;
                                week.NumberOfBookings += boekingen;
                            }
                        }
                    }
            }
            // A fresh WeekOmzet serves as the base for the first week. Each week then adds its own
            // figures to those of the week before.
            WeekOmzet vorige = new WeekOmzet();
            foreach (var week in result.WeekOmzet)
            {
                week.RevenueRunningTotal = vorige.RevenueRunningTotal + week.Revenue;
                week.CostRunningTotal = vorige.CostRunningTotal + week.Cost;
                week.RevenueRunningTotalLastYear = vorige.RevenueRunningTotalLastYear + week.RevenueLastYear;
                week.CostRunningTotalLastYear = vorige.CostRunningTotalLastYear + week.CostLastYear;
                week.NumberOfGuestNightsTotal = vorige.NumberOfGuestNightsTotal + week.NumberOfGuestNights;
                week.NumberOfGuestNightsLastYearTotal = vorige.NumberOfGuestNightsLastYearTotal + week.NumberOfGuestNightsLastYear;
                week.NumberOfBookingsTotal = vorige.NumberOfBookingsTotal + week.NumberOfBookings;
                week.NumberOfBookingsTotalLastYear = vorige.NumberOfBookingsTotalLastYear + week.NumberOfBookingsLastYear;
                vorige = week;
            }
            return result;
        }
    }
}
