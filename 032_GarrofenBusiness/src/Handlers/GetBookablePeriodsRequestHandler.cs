using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Data.Interfaces;
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// The arrivals between From and Until that the booking table offers, each with its possible
    /// departures: the first price row of the pair and how many objects can be booked for it. Only
    /// objects bookable online that fit the persons and pets count, within the given objects and
    /// groups when those are given, and rows with something still available.
    /// </summary>
    public class GetBookablePeriodsRequestHandler : IHandleAsync<GetBookablePeriodsRequest, List<BookablePeriod>>
    {
        private readonly IUnitOfWork _unitOfWork;

        public GetBookablePeriodsRequestHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
        }

        public async Task<List<BookablePeriod>> Handle(GetBookablePeriodsRequest message)
        {
            var objectIds = message.ObjectIds ?? new List<int>();
            var groups = message.Group ?? new List<int>();
            var objects = _unitOfWork.Accommodatie.AsNoTracking()
                .Where(a => a.OnlineBeschikbaar && a.IsDeleted == null &&
                            (!message.NumberOfPets.HasValue || (a.HuisdierenToegestaan && a.AantalHuisdieren >= message.NumberOfPets.Value)) &&
                            (!message.persons.HasValue || (a.MinAantalPersonen <= message.persons.Value && a.Slaapplaatsen >= message.persons.Value)) &&
                            (!objectIds.Any() || objectIds.Contains(a.ID)))
                .Select(a => (int?)a.ID);

            var prices = await _unitOfWork.BookingPrice.AsNoTracking()
                .Where(b => b.IsDeleted == null && b.AmountAvailable > 0 && objects.Contains(b.AccommodationID) &&
                            b.ArrivalDate >= message.From && b.ArrivalDate <= message.Until &&
                            (!groups.Any() || (b.GroupID != null && groups.Contains(b.GroupID.Value))))
                .Select(b => new { b.ID, b.ArrivalDate, b.DepartureDate, b.AccommodationID })
                .ToListAsync();

            return prices.GroupBy(p => p.ArrivalDate).OrderBy(a => a.Key)
                .Select(arrival => new BookablePeriod
                {
                    Arrival = arrival.Key,
                    Departures = arrival.GroupBy(p => p.DepartureDate).OrderBy(d => d.Key)
                        .Select(departure => new BookablePeriodeDeparture
                        {
                            Departure = departure.Key,
                            PriceId = departure.Min(p => p.ID),
                            ObjectCount = departure.Select(p => p.AccommodationID).Distinct().Count()
                        }).ToList()
                }).ToList();
        }
    }
}
