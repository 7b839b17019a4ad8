/*
 * Collects the periods in which accommodations are taken within a window by merging block records
 * with accommodation lines of live reservations. The async Handle wraps the synchronous static
 * Find in an already completed task, and the synchronous handler calls the same Find. Find can
 * narrow the query to a list of ids, builds the blocks first, and appends reservation lines unless
 * only blocks are wanted. It then sorts by accommodation and arrival and can merge touching
 * periods.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers
{
    public partial class GetBookedPeriodsHander : IHandleAsync<GetBookedPeriodsRequest, List<BookedPeriod>>
    {
        private readonly ServiceStack.Logging.ILog _logger;
        private readonly IUnitOfWork _UnitOfWork;

        public GetBookedPeriodsHander(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _logger = ServiceStack.Logging.LogManager.GetLogger(GetType());
        }

        public Task<List<BookedPeriod>> Handle(GetBookedPeriodsRequest message)
        {
            // Nothing is awaited: the queries run on the calling thread before the task is
            // returned.
            return Task.FromResult(Find(_UnitOfWork, message));
        }

        // Statuses of reservations that no longer hold their accommodation.
        internal static readonly int[] Released =
        {
            (int)ReserveringStatus.Annulering, (int)ReserveringStatus.GeannuleerdMetAlles, (int)ReserveringStatus.PreReservationCancelled,
            (int)ReserveringStatus.PreReservationIgnored, (int)ReserveringStatus.DeclinedByOwner, (int)ReserveringStatus.Cancelled,
            (int)ReserveringStatus.DTB_Deleted, (int)ReserveringStatus.GeannuleerdeFactuur
        };

        /// <summary>
        /// Periods in which accommodations are taken between From and Until: accommodation lines of
        /// reservations that still hold them, and blocks (IsBlocked). Without ObjectIds the
        /// accommodations named ObjectName, without either all. IsOwner marks, with GetOwnBookings,
        /// the bookings of the accommodation's owner; ConcatPeriods joins touching periods of one
        /// accommodation of the same kind.
        /// </summary>
        internal static List<BookedPeriod> Find(IUnitOfWork unitOfWork, GetBookedPeriodsRequest message)
        {
            // A non-null ObjectIds is used even when empty, and an empty list then matches
            // nothing. Only a null ObjectIds falls back to the name lookup. A null ids leaves the
            // query unfiltered.
            var ids = message.ObjectIds?.ToList() ?? (string.IsNullOrEmpty(message.ObjectName) ? null
                : unitOfWork.Accommodatie.AsNoTracking().Where(a => a.Naam == message.ObjectName && a.IsDeleted == null).Select(a => a.ID).ToList());

            // This is the same strict overlap as the reservation date test below, so a block
            // ending exactly at From is left out.
            var blocks = unitOfWork.AccommodatieBlokkering.AsNoTracking().Where(b => b.Vanaf < message.Until && message.From < b.TotEnMet);
            var lines = unitOfWork.ReserveringRegel.AsNoTracking().Where(r => r.Accommodatie != null);
            if (ids != null)
            {
                blocks = blocks.Where(b => ids.Contains(b.Accommodatie));
                // Accommodatie.Value depends on the earlier filter, which drops lines with no
                // accommodation.
                lines = lines.Where(r => ids.Contains(r.Accommodatie.Value));
            }

            var result = blocks
                .Select(b => new BookedPeriod { ID = b.ID, ObjectId = b.Accommodatie, Name = b.Accommodatie1.Naam, Arrival = b.Vanaf, Departure = b.TotEnMet, IsBlocked = true })
                .ToList();

            if (!message.OnlyBlocked)
            {
                // The anonymous projection is read into memory first, and each BookedPeriod is
                // built there. Arrival and Departure are the reservation's dates, while RowArrival
                // and RowDeparture carry the line's own cost period. IsOwner is true only when
                // GetOwnBookings is set and the owner equals the customer.
                result.AddRange(lines
                    .Where(r => r.Reservering1.IsDeleted == null && !Released.Contains(r.Reservering1.Status)
                                && r.Reservering1.Aankomstdatum < message.Until && message.From < r.Reservering1.Vertrekdatum)
                    .Select(r => new
                    {
                        r.Reservering1.ID, ObjectId = r.Accommodatie.Value, r.Accommodatie1.Naam, r.Reservering1.Aankomstdatum, r.Reservering1.Vertrekdatum,
                        r.KostenVanaf, r.KostenTotEnMet, r.Reservering1.KlantID, r.Reservering1.Reserveringnummer, r.Accommodatie1.Eigenaar
                    })
                    .ToList()
                    .Select(r => new BookedPeriod
                    {
                        ID = r.ID, ObjectId = r.ObjectId, Name = r.Naam, Arrival = r.Aankomstdatum, Departure = r.Vertrekdatum,
                        RowArrival = r.KostenVanaf, RowDeparture = r.KostenTotEnMet, Klant = r.KlantID,
                        Reserveringnummer = r.Reserveringnummer ?? 0, IsOwner = message.GetOwnBookings && r.Eigenaar == r.KlantID
                    }));
            }

            // The merge below compares each period only with the last one kept, so it depends on
            // this order.
            result = result.OrderBy(p => p.ObjectId).ThenBy(p => p.Arrival).ToList();
            if (!message.ConcatPeriods)
            {
                return result;
            }

            var joined = new List<BookedPeriod>();
            foreach (var period in result)
            {
                var last = joined.LastOrDefault();
                if (last != null && last.ObjectId == period.ObjectId && last.IsBlocked == period.IsBlocked && last.IsOwner == period.IsOwner && period.Arrival <= last.Departure)
                {
                    // Keeping the later departure means a contained period, such as 3–6 after
                    // 1–10, leaves 1–10 as it is.
                    last.Departure = period.Departure > last.Departure ? period.Departure : last.Departure;
                }
                else
                {
                    joined.Add(period);
                }
            }
            return joined;
        }
    }
}
