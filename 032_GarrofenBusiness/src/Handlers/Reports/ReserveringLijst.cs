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
        /// Bookings that take place: not deleted, not cancelled, no block; those still in status
        /// Reservering only when asked for.
        /// </summary>
        internal static IQueryable<Reservering> Stays(IUnitOfWork unitOfWork, bool inclusiefReserveringen, DateTime? aangepastVanaf)
        {
            var excluded = GetBookedPeriodsHander.Released
                .Concat(new[] { (int)ReserveringStatus.Blokkering, (int)ReserveringStatus.BlockingReservation })
                .Concat(inclusiefReserveringen ? new int[0] : new[] { (int)ReserveringStatus.Reservering })
                .ToList();
            return unitOfWork.Reservering.AsNoTracking().Where(r => r.IsDeleted == null && !excluded.Contains(r.Status)).ChangedSince(aangepastVanaf);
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
