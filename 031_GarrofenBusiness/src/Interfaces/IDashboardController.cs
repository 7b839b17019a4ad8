/*
 * Declares a disposable contract for dashboard series over a date range: revenue per day and
 * occupancy per day, each filtered by change date.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces
{
    public interface IDashboardController : IDisposable
    {
        Task<List<RevenuePerDay>> GetRevenuePerDay(DateTime start, DateTime end, DateTime? changedSince, bool onlineOnline);
        /// <summary>
        /// Only the occupancy series has the alsoCancelled flag.
        /// </summary>
        Task<List<OccupancyPerDay>> GetOccupancyPerDay(DateTime start, DateTime end, DateTime? changedSince, bool alsoCancelled,
            bool onlineOnline);
    }
}
