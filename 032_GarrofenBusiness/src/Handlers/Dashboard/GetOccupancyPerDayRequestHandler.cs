/*
 * Builds a day-by-day occupancy list for a dashboard, with one row per accommodation line of a
 * booking for each day of its stay that falls inside the requested window. The status filter, the
 * date overlap and the optional online and changed-since filters are applied in a single read-only
 * database query. The stay is projected to a flat shape and then expanded into days in memory.
 */
using System.Threading.Tasks;
using System.Linq;
using System.Collections.Generic;
using System.Data.Entity;
using Garrofen.Business.Interfaces;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack;


namespace Garrofen.Business.Handlers.Dashboard
{
    public partial class GetOccupancyPerDayRequestHandler : IHandleAsync<GetOccupancyPerDayRequest, List<Garrofen.Business.Interfaces.OccupancyPerDay>>
    {
        private readonly IUnitOfWork _unitOfWork;

        public GetOccupancyPerDayRequestHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;

        }

        /// <summary>
        /// How many guests are where per day: a row per accommodation line of a booking for each
        /// day from arrival up to and including departure that lies from Start up to and including
        /// End. Cancelled bookings only when asked, blocks never; with OnlyOnline only
        /// accommodations bookable online, with ChangedSince only bookings changed since.
        /// </summary>
        public async Task<List<Garrofen.Business.Interfaces.OccupancyPerDay>> Handle(GetOccupancyPerDayRequest message)
        {
            // Blocking statuses are always excluded. The statuses in
            // GetBookedPeriodsHander.Released are excluded as well unless AlsoCancelled is set.
            var excluded = new List<int> { (int)ReserveringStatus.Blokkering, (int)ReserveringStatus.BlockingReservation };
            if (!message.AlsoCancelled)
            {
                excluded.AddRange(GetBookedPeriodsHander.Released);
            }
            // The end is exclusive: with Start on 1 March and End on 3 March, end is 4 March, and
            // days 1, 2 and 3 are kept.
            var start = message.Start.Date;
            var end = message.End.Date.AddDays(1);
            // The query requires an accommodation and skips deleted bookings. A stay is kept when
            // it overlaps the window: it arrives before the exclusive end and departs on or after
            // start. AsNoTracking is used because nothing is written back.
            var lines = _unitOfWork.ReserveringRegel.AsNoTracking()
                .Where(r => r.Accommodatie != null && r.Reservering1.IsDeleted == null && !excluded.Contains(r.Reservering1.Status)
                            && r.Reservering1.Aankomstdatum < end && start <= r.Reservering1.Vertrekdatum
                            && (!message.OnlyOnline || r.Accommodatie1.OnlineBeschikbaar)
                            && (message.ChangedSince == null || r.Reservering1.DatumtijdLaatstGewijzigd >= message.ChangedSince));
            // Accommodatie.Value is safe here because the filter already excluded lines without an
            // accommodation. IsOwner is true when the booking's customer is the accommodation's
            // owner.
            var stays = await lines.Select(r => new
            {
                r.ID, r.Reservering1.Reserveringnummer, r.Reservering1.Datum, r.Reservering1.Aankomstdatum, r.Reservering1.Vertrekdatum,
                r.Reservering1.Klant.Land1.LandcodeTweeLetterig, ObjectId = r.Accommodatie.Value, IsOwner = r.Reservering1.KlantID == r.Accommodatie1.Eigenaar,
                r.Reservering1.Senior, r.Reservering1.Volwassen, r.Reservering1.Kind, r.Reservering1.Baby, r.Reservering1.Status
            }).ToListAsync();

            var result = new List<Garrofen.Business.Interfaces.OccupancyPerDay>();
            foreach (var stay in stays)
            {
                // The departure day is included. A stay from Monday to Thursday gives four rows,
                // with IsArrival set on Monday and IsDeparture on Thursday. A same-day stay gives
                // one row with both flags set.
                for (var day = stay.Aankomstdatum.Date; day <= stay.Vertrekdatum.Date; day = day.AddDays(1))
                {
                    // Days of a stay that lie outside the window are dropped, so a stay
                    // overlapping the window only partly yields only its inside days.
                    if (day < start || day >= end)
                    {
                        continue;
                    }
                    result.Add(new Garrofen.Business.Interfaces.OccupancyPerDay
                    {
                        Resnr = stay.Reserveringnummer, BookDate = stay.Datum, Date = day, IsArrival = day == stay.Aankomstdatum.Date,
                        IsDeparture = day == stay.Vertrekdatum.Date, GuestCountryCode = stay.LandcodeTweeLetterig, ObjectId = stay.ObjectId,
                        IsOwner = stay.IsOwner, Senior = stay.Senior, Adult = stay.Volwassen, Child = stay.Kind, Baby = stay.Baby,
                        Status = (ReservationStatus)stay.Status, RowID = stay.ID
                    });
                }
            }
            return result;
        }
    }
}
