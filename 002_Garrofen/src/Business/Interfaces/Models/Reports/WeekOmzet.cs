/*
 * One week of the revenue course by Weeknummer: revenue, cost, bookings and guest nights for the
 * week and as running or overall totals, each also for last year. Two flags tell whether the
 * week's values, this year and last, are realized.
 */
namespace Garrofen.Business.Interfaces.Models.Reports
{
    public class WeekOmzet
    {
        public int Weeknummer { get; set; }

        /// <summary>
        /// Stored next to Revenue; nothing in this type derives it from earlier weeks.
        /// </summary>
        public decimal RevenueRunningTotal { get; set; }
        
        public decimal Revenue { get; set; }

        public decimal CostRunningTotal { get; set; }
        
        public decimal Cost { get; set; }

        public decimal CostRunningTotalLastYear { get; set; }

        public decimal CostLastYear { get; set; }

        public decimal RevenueRunningTotalLastYear { get; set; }
        
        public decimal RevenueLastYear { get; set; }

        /// <summary>
        /// Counts are held as decimal, like the amounts, not as int.
        /// </summary>
        public decimal NumberOfGuestNights { get; set; }

        public decimal NumberOfGuestNightsTotal { get; set; }
        
        /// <summary>
        /// Set by whoever builds the row; no value here depends on it.
        /// </summary>
        public bool IsRealized { get; set; }
        
        public bool IsRealizedLastYear { get; set; }

        public decimal NumberOfBookings { get; set; }

        public decimal NumberOfBookingsTotal { get; set; }

        public decimal NumberOfBookingsLastYear { get; set; }

        public decimal NumberOfBookingsTotalLastYear { get; set; }

        public decimal NumberOfGuestNightsLastYear { get; set; }

        public decimal NumberOfGuestNightsLastYearTotal { get; set; }
    }
}
