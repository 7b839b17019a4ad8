/*
 * Builds a delta update for a caller from change records written after the request's timestamp,
 * which may be at most two hours old. Handle loads the price changes and the
 * availability/restriction changes, fills the _groups map, and then hands both lists to
 * HandleGroup or HandleObject depending on the booking-per-group setting. Both branches span one
 * date window per list, from the earliest From to the latest Until. HandleGroup reads _groups, so
 * Handle must fill it first. Handle then removes duplicate price rows from whichever result came
 * back.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Helpers.MoreLinq;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Threading.Tasks;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers
{
    public class GetDeltaUpdatesRequestHandler : IHandleAsync<GetDeltaUpdatesRequest, DeltaUpdateResult>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ISettingsController _settingsController;
        private readonly IBookingPeriodController _bookingPeriodController;
        /// <summary>
        /// Maps every non-deleted accommodation ID to its reservation group ID, or null if it has
        /// none; refilled on every Handle call and read only by HandleGroup.
        /// </summary>
        private Dictionary<int, int?> _groups;
        public GetDeltaUpdatesRequestHandler(IUnitOfWork unitOfWork, ISettingsController settingsController,
            IBookingPeriodController bookingPeriodController)
        {
            _bookingPeriodController = bookingPeriodController;
            _settingsController = settingsController;
            _unitOfWork = unitOfWork;
        }

        public async Task<DeltaUpdateResult> Handle(GetDeltaUpdatesRequest message)
        {
            // Requests whose timestamp is more than two hours before now, in UTC, are refused with
            // InvalidOperationException.
            if (message.TimeStamp < DateTime.UtcNow.AddHours(-2))
                throw new InvalidOperationException("Timestamp cannot be older than 2 hours.");

            // Future defers this query; it runs when ToList is called on it in either branch
            // below.
            var updatePrices = _unitOfWork.UpdateChannels
                .FindWhere(u => u.Channel == Channel.DeltaUpdates && u.UpdateType == UpdateType.Prices && u.CreatedOn > message.TimeStamp)
                .Future();

            var updateAllotment = await _unitOfWork.UpdateChannels
                .FindWhere(u => u.Channel == Channel.DeltaUpdates && (u.UpdateType == UpdateType.Availability || u.UpdateType == UpdateType.Restrictions) && u.CreatedOn > message.TimeStamp)
                .ToListAsync();

            _groups = await _unitOfWork.Accommodatie.AsNoTracking()
                .Where(a => a.IsDeleted == null)
                .ToDictionaryAsync(a => a.ID, a => a.ReserveringGroepID);

            DeltaUpdateResult result;

            // The setting decides whether prices and availability are fetched per reservation
            // group or per accommodation.
            if (_settingsController.GetSettings().BoekenPerGroep)
                result = await HandleGroup(updatePrices.ToList(), updateAllotment);
            else
                result = await HandleObject(updatePrices.ToList(), updateAllotment);

            // Rows that match on date, end date, price, accommodation and group are collapsed to
            // one, so overlapping updates do not yield repeated prices.
            result.Prices = result.Prices.DistinctBy(p => new
            {
                p.Datum,
                p.PrijsWaarde,
                p.EindDatum,
                p.AccommodatieID,
                p.ReserveringsGroep
            }).ToList();

            return result;
        }

        /// <summary>
        /// Produces prices and availability keyed by accommodation ID; an empty input list leaves
        /// the matching result collection untouched.
        /// </summary>
        private async Task<DeltaUpdateResult> HandleObject(List<UpdateChannels> updatePrices, List<UpdateChannels> updateAllotment)
        {
            DeltaUpdateResult result = new DeltaUpdateResult();

            if (updatePrices.Any())
            {
                // One window covers all price updates: a change for 1–3 May and another for 10–12
                // May give 1–12 May for every listed accommodation.
                DateTime fromprice = updatePrices.Min(p => p.From);
                DateTime untilprice = updatePrices.Max(p => p.Until);
                var objects = updatePrices.Select(a => a.AccommodationId).Distinct().ToList();

                List<BoekingsTabelWithCost> prices = result.Prices;

                var test = await _bookingPeriodController.GetFreePeriods(fromprice, untilprice, null, null, null, null, 0,
                    null, null, null, null, null, null, true, null, objects, null, null);

                prices.AddRange(test);
            }
            if (updateAllotment.Any()) //Avail and restrictions
            {
                DateTime mindate = updateAllotment.Min(p => p.From);
                DateTime maxdate = updateAllotment.Max(p => p.Until);
                var objects = updateAllotment.Select(a => a.AccommodationId).Distinct().ToList();

                // Each accommodation gets a row for every day of the combined window, including
                // days outside its own update's range.
                foreach (var objectId in objects)
                {
                    var x = await _bookingPeriodController.GetBookedPeriods(objectId, mindate, maxdate, false, false, false, false, false);
                    // Walks day by day from mindate to maxdate, both ends included, so a three-day
                    // window yields three rows per accommodation.
                    for (DateTime from = mindate; from <= maxdate; from = from.AddDays(1))
                    {
                        // A day counts as booked when a booking arrived on or before that date and
                        // departs after it. A booking from 3 to 5 June therefore gives 0 on the
                        // 3rd and 4th, while the 5th stays 1 if departure is at midnight.
                        if (x.Any(b => b.Arrival.Date <= from && b.Departure > from))
                        {
                            result.Availability.Add(new Availability()
                            {
                                Date = from,
                                AmountAvailable = 0,
                                ObjectID = objectId
                            });
                        }
                        else
                        {
                            result.Availability.Add(new Availability()
                            {
                                Date = from,
                                AmountAvailable = 1,
                                ObjectID = objectId
                            });
                        }
                    }
                }
            }
            return result;

        }

        /// <summary>
        /// Works like HandleObject but keyed by reservation group. Every update's AccommodationId
        /// must be a key in _groups, or the indexer throws KeyNotFoundException.
        /// </summary>
        private async Task<DeltaUpdateResult> HandleGroup(List<UpdateChannels> updatePrices, List<UpdateChannels> updateAllotment)
        {
            DeltaUpdateResult result = new DeltaUpdateResult();

            if (updatePrices.Any())
            {
                DateTime fromprice = updatePrices.Min(p => p.From);
                DateTime untilprice = updatePrices.Max(p => p.Until);
                // Accommodations without a group are dropped, and accommodations sharing a group
                // collapse to one group ID.
                var objects = updatePrices.Where(p => _groups[p.AccommodationId].HasValue).Select(p => _groups[p.AccommodationId].Value).Distinct().ToList();

                List<BoekingsTabelWithCost> prices = result.Prices;

                var test = await _bookingPeriodController.GetFreePeriods(fromprice, untilprice, objects, null, null, null, 0,
                    null, null, null, null, null, null, true, null, null, null, null);

                prices.AddRange(test);
            }

            if (updateAllotment.Any()) //Avail and restrictions
            {
                DateTime mindate = updateAllotment.Min(p => p.From);
                DateTime maxdate = updateAllotment.Max(p => p.Until);
                var objects = updateAllotment.Where(p => _groups[p.AccommodationId].HasValue).Select(p => _groups[p.AccommodationId].Value).Distinct().ToList();

                // Availability per group is taken as computed by the booking period controller,
                // not derived from booked periods as in HandleObject.
                foreach (var objectId in objects)
                {
                    List<Availability> availability = result.Availability;
                    availability.AddRange(await _bookingPeriodController.GetAvailability(mindate, maxdate, objectId, null));
                }
            }

            return result;

        }


    }

}
