using Garrofen.Business.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.Shared.Interfaces;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Garrofen.Business
{
   public partial class DIContainerConfiguration : IConfigureUnity
   {
     public DIContainerConfiguration()
     {
     }
   }
    /// <summary>
    /// De controller van de business laag met betrekking tot Talen
    /// </summary>
    public class LanguageController : BusinessController, ILanguageController
    {
        /// <summary>
        /// De messagebus.
        /// </summary>
        private readonly IDispatcher _dispatcher;

        /// <summary>
        /// Constructor met DI
        /// </summary>
        /// <param name="dispatcher">De messagebus</param>
        public LanguageController(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }

        /// <summary>
        /// Disposes the dispatcher only when it implements IDisposable; the dispatcher is injected,
        /// so disposing this controller also ends it for any other holder of the same instance.
        /// </summary>
        public override void Dispose()
        {
            (_dispatcher as IDisposable)?.Dispose();
        }

        public Task<List<Taal>> AllLanguages()
        {
            // The task is returned without awaiting, so exceptions surface to the caller when it
            // awaits.
            return _dispatcher.DispatchWithResultAsync(new AllLanguagesRequest());
        }
    }
    /// <summary>
    /// De controller van de business laag met betrekking tot het dashboard
    /// </summary>
    public class DashboardController : BusinessController, IDashboardController
    {
        /// <summary>
        /// De messagebus.
        /// </summary>
        private readonly IDispatcher _dispatcher;

        /// <summary>
        /// Constructor met DI
        /// </summary>
        /// <param name="dispatcher">De messagebus</param>
        public DashboardController(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }

        /// <summary>
        /// Disposes the dispatcher only when it implements IDisposable; the dispatcher is injected,
        /// so disposing this controller also ends it for any other holder of the same instance.
        /// </summary>
        public override void Dispose()
        {
            (_dispatcher as IDisposable)?.Dispose();
        }
        /// <summary>
        /// Haal op hoeveel personen er per dag ergens zijn.
        /// </summary>
        public Task<List<OccupancyPerDay>> GetOccupancyPerDay(DateTime start, DateTime end, DateTime? changedSince, bool alsoCancelled, bool onlyOnline)
        {
            // All filters are passed through unchanged; a null changedSince is forwarded as null,
            // and the handler of the request decides how start, end and that null are applied.
            return _dispatcher.DispatchWithResultAsync(new GetOccupancyPerDayRequest
            {
                Start = start,
                End = end,
                ChangedSince = changedSince,
                AlsoCancelled = alsoCancelled,
                OnlyOnline = onlyOnline
            });
        }
        /// <summary>
        /// Haal de omzet per dag op.
        /// </summary>
        public Task<List<RevenuePerDay>> GetRevenuePerDay(DateTime start, DateTime end, DateTime? changedSince, bool onlyOnline)
        {
            // Unlike occupancy, there is no flag for cancelled bookings here; the request carries
            // only the period, changedSince and the online filter.
            return _dispatcher.DispatchWithResultAsync(new GetRevenuePerDayRequest
            {
                Start = start,
                End = end,
                ChangedSince = changedSince,
                OnlyOnline = onlyOnline
            });
        }
    }
}
