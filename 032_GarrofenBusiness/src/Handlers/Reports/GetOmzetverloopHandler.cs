using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System;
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
        /// Returns the ISO 8601 week number when FirstFourDayWeek is passed. Any other rule is
        /// passed through unchanged.
        /// </summary>
        public static int GetIso8601WeekOfYear(DateTime time, CalendarWeekRule calendarWeekRule)
        {
            DayOfWeek day = CultureInfo.InvariantCulture.Calendar.GetDayOfWeek(time);
            // Monday to Wednesday are shifted to the Thursday of the same week. The Thursday
            // decides the ISO week, and the .NET calendar can number those early days wrongly at a
            // year boundary.
            if (day >= DayOfWeek.Monday && day <= DayOfWeek.Wednesday && calendarWeekRule == CalendarWeekRule.FirstFourDayWeek)
            {
                time = time.AddDays(3);
            }

            // Return the week of our adjusted day
            return CultureInfo.InvariantCulture.Calendar.GetWeekOfYear(time, calendarWeekRule, DayOfWeek.Monday);
        }
    }
}
