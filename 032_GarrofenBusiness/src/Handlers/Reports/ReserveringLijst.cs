using System;
using System.Linq;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;

namespace Garrofen.Business.Handlers.Reports
{
    /// <summary>
    /// The bookings the guest lists (arrivals, departures) are made of.
    /// </summary>
    internal static class ReserveringLijst
    {
        /// <summary>
        /// Bookings that take place, not deleted: statuses as 030's lists, 1, 2 and 16, and 0 only
        /// when asked for (an owner's settlement or a collective invoice is no stay).
        /// </summary>
        internal static IQueryable<Reservering> Stays(IUnitOfWork unitOfWork, bool inclusiefReserveringen, DateTime? aangepastVanaf)
        {
            var statussen = inclusiefReserveringen ? new[] { 0, 1, 2, 16 } : new[] { 1, 2, 16 };
            return unitOfWork.Reservering.AsNoTracking().Where(r => r.IsDeleted == null && statussen.Contains(r.Status)).ChangedSince(aangepastVanaf);
        }

        /// <summary>
        /// With aangepastVanaf only the bookings changed since (UTC, as stored).
        /// </summary>
        internal static IQueryable<Reservering> ChangedSince(this IQueryable<Reservering> reserveringen, DateTime? aangepastVanaf)
        {
            if (!aangepastVanaf.HasValue)
            {
                return reserveringen;
            }
            var since = aangepastVanaf.Value.ToUniversalTime();
            return reserveringen.Where(r => r.DatumtijdLaatstGewijzigd >= since);
        }
    }
}
