/*
 * Builds a dashboard list of revenue per day. It spreads each booking line's price evenly over its
 * nights and emits only the days inside the requested window. Lines are read in one read-only
 * query into TempOccupancy objects, then expanded in memory. Unlike the occupancy list, the
 * departure day is not counted, and lines without an accommodation, such as extra costs, are
 * included.
 */
using System.Threading.Tasks;
using System.Linq;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using Garrofen.Business.Interfaces;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack;


namespace Garrofen.Business.Handlers.Dashboard
{
    public partial class GetRevenuePerDayRequestHandler : IHandleAsync<GetRevenuePerDayRequest, List<Garrofen.Business.Interfaces.RevenuePerDay>>
    {
        private readonly IUnitOfWork _unitOfWork;

        public GetRevenuePerDayRequestHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;

        }

        /// <summary>
        /// The revenue per day: each line of a booking that takes place spread evenly over the
        /// nights of its period (its cost period, else the stay; a line without nights counts on
        /// its first day), the days from Start up to and including End. With OnlyOnline only
        /// bookings of accommodations bookable online, with ChangedSince only bookings changed
        /// since. No owner discount is kept per line, so the revenue before it is the revenue.
        /// </summary>
        public async Task<List<Garrofen.Business.Interfaces.RevenuePerDay>> Handle(GetRevenuePerDayRequest message)
        {
            // Released and blocking statuses are always excluded here; this request has no option
            // to include cancelled bookings.
            var excluded = GetBookedPeriodsHander.Released.Concat(new[] { (int)ReserveringStatus.Blokkering, (int)ReserveringStatus.BlockingReservation }).ToList();
            // The end is exclusive: it is the day after End.
            var start = message.Start.Date;
            var end = message.End.Date.AddDays(1);
            // The overlap test uses the line's own cost period where it is set, and the booking's
            // stay otherwise. With OnlyOnline, a line qualifies when any line of its booking has
            // an accommodation bookable online, so cost lines of such bookings are counted too.
            var lines = await _unitOfWork.ReserveringRegel.AsNoTracking()
                .Where(r => r.Reservering1.IsDeleted == null && !excluded.Contains(r.Reservering1.Status)
                            && (r.KostenVanaf ?? r.Reservering1.Aankomstdatum) < end && start <= (r.KostenTotEnMet ?? r.Reservering1.Vertrekdatum)
                            && (!message.OnlyOnline || r.Reservering1.ReserveringRegel.Any(a => a.Accommodatie1.OnlineBeschikbaar))
                            && (message.ChangedSince == null || r.Reservering1.DatumtijdLaatstGewijzigd >= message.ChangedSince))
                .Select(r => new TempOccupancy
                {
                    ID = r.Reservering1.ID, Aankomstdatum = r.Reservering1.Aankomstdatum, Vertrekdatum = r.Reservering1.Vertrekdatum, Status = r.Reservering1.Status,
                    KostenVanaf = r.KostenVanaf, KostenTotEnMet = r.KostenTotEnMet, Datum = r.Reservering1.Datum, Reserveringnummer = r.Reservering1.Reserveringnummer,
                    PrijsInclusief = r.PrijsInclusief, PrijsExclusief = r.PrijsExclusief, RegelSoort = r.RegelSoort, ObjectId = r.Accommodatie, CostId = r.Extrakosten,
                    IsEigenaar = r.Accommodatie != null && r.Reservering1.KlantID == r.Accommodatie1.Eigenaar, TouroperatorID = r.Reservering1.TouroperatorID
                })
                .ToListAsync();

            var result = new List<Garrofen.Business.Interfaces.RevenuePerDay>();
            foreach (var line in lines)
            {
                // Nights are counted as whole days between the start and the cost end or
                // departure, with a minimum of one. For example, arrival on 1 March and departure
                // on 4 March with no cost period gives 3 nights and days 1 to 3. A zero or
                // negative span becomes 1 night on the start day.
                var from = (line.KostenVanaf ?? line.Aankomstdatum).Date;
                var nights = Math.Max(1, ((line.KostenTotEnMet ?? line.Vertrekdatum).Date - from).Days);
                for (var day = from; day < from.AddDays(nights); day = day.AddDays(1))
                {
                    // Days outside the window are skipped, but the divisor is still the full night
                    // count. For a 300 line over 3 nights, a window covering 2 of them yields 200.
                    if (day < start || day >= end)
                    {
                        continue;
                    }
                    // The division is decimal, so a 100 line over 3 nights gives 33.33… on each
                    // day and is not rounded here. IsArrival is compared with the booking's
                    // arrival, not the cost start.
                    var revenue = line.PrijsInclusief / nights;
                    result.Add(new Garrofen.Business.Interfaces.RevenuePerDay
                    {
                        Resnr = line.Reserveringnummer, BookDate = line.Datum, Date = day, IsArrival = day == line.Aankomstdatum.Date, CostId = line.CostId,
                        ObjectId = line.ObjectId, IsOwner = line.IsEigenaar, Status = (ReservationStatus)line.Status, RevenueInclVat = revenue,
                        RevenueBeforeOwnerDiscount = revenue, Vat = (line.PrijsInclusief - line.PrijsExclusief) / nights, TouroperatorId = line.TouroperatorID
                    });
                }
            }
            return result;
        }
    }
    /// <summary>
    /// Holds the flattened shape of one booking line as projected by the revenue query. It is a
    /// plain class with settable properties so the query can fill it.
    /// </summary>
    class TempOccupancy
    {
        /// <summary>
        /// This holds the booking's ID, not the line's ID.
        /// </summary>
        public int ID { get; set;}

        public DateTime Aankomstdatum {  get; set;}

        public DateTime Vertrekdatum { get; set;}

        public int Status { get; set; }

        public DateTime? KostenVanaf { get; set;}
     
        public DateTime? KostenTotEnMet { get; set; }

        public DateTime? Datum { get; set; }

        /// <summary>
        /// Nullable in this shape.
        /// </summary>
        public int? Reserveringnummer { get; set; }
      
        public decimal? EenheidPrijs { get; set;}

        public decimal PrijsInclusief { get; set;}
        
        public decimal PrijsExclusief { get; set; }

        public RegelSoort RegelSoort { get; set;}

        public bool IsEigenaar { get; set; }
        public string Groep { get; set; }
        public int GroepID { get; set; }
        /// <summary>
        /// This is null for lines without an accommodation, such as extra costs, and CostId then
        /// identifies the cost.
        /// </summary>
        public int? ObjectId { get; set; }
        public int? CostId { get; set; }
        public int? TouroperatorID { get; set; }
        public DateTime? ExludeFromReports { get; set;}
    }
}
