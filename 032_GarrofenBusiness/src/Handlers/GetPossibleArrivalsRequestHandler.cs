/*
 * Works out the dates a guest can arrive on. When the request names one ObjectId, it reads that
 * accommodation's available Boekingstabel rows in the From–Until range and drops short rows whose
 * missing nights clash with booked periods from GetBookedPeriodsRequest. Otherwise it narrows the
 * requested object ids by pet and person limits from Accommodatie, dispatches
 * GetPossibleStaysRequest and returns each stay's Arrival. Null id lists on the request are
 * replaced with empty lists first, so the incoming message is changed.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;
using Garrofen.Shared.Interfaces;
using ServiceStack.Logging;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Handlers
{
    public partial class GetPossibleArrivalsRequestHandler : IHandleAsync<GetPossibleArrivalsRequest, List<DateTime>>
    {
        private readonly ILog _logger;
        private readonly IUnitOfWork _unitOfWork;
        private readonly IProvideCurrentTime _provideCurrentTime;
        private readonly IDispatcher _dispatcher;
        private readonly ISettingsController _settingscontroller;

        public GetPossibleArrivalsRequestHandler(IUnitOfWork unitOfWork, IDispatcher dispatcher, ISettingsController settingscontroller, IProvideCurrentTime provideCurrentTime)
        {
            _settingscontroller = settingscontroller;
            _dispatcher = dispatcher;
            _unitOfWork = unitOfWork;
            _provideCurrentTime = provideCurrentTime;
            _logger = LogManager.GetLogger(GetType());
        }

        public async Task<List<DateTime>> Handle(GetPossibleArrivalsRequest message)
        {
            _logger.Info("GetPossibleArrivalsRequestHandler", message);
            
            // Both lists are read later with Count and ToArray, so null is turned into an empty
            // list here.
            if(message.GroupId == null)
            {
                message.GroupId = new List<int>();
            }
            
            if(message.ObjectIds == null)
            {
                message.ObjectIds = new List<int>();
            }

            // The single-object path uses only ObjectId, From and Until, so pets, persons, groups
            // and arrangements are not applied there.
            if (message.ObjectId.HasValue)
            {
                return await HandleSingle(message);
            }

            if (message.NumberOfPets.HasValue)
            {
                // Candidates are undeleted, online accommodations that allow pets and take at
                // least NumberOfPets of them.
                var possibleObjectIds = await _unitOfWork.Accommodatie.FindWhere(a => a.IsDeleted == null && a.OnlineBeschikbaar == true && a.HuisdierenToegestaan == true && a.AantalHuisdieren >= message.NumberOfPets.Value).Select(a => a.ID).ToListAsync();

                // An empty ObjectIds means no restriction, so it takes the candidate list.
                // Otherwise the two are intersected: requested [3,5,8] with candidates [5,8,9]
                // gives [5,8].
                if (message.ObjectIds == null || message.ObjectIds.Count == 0)
                {
                    message.ObjectIds = possibleObjectIds;
                }
                else
                {
                    message.ObjectIds = message.ObjectIds.Where(o => possibleObjectIds.Contains(o)).ToList();
                }
            }

            if (message.Persons.HasValue)
            {
                // Candidates must take the party size: MinAantalPersonen <= Persons <=
                // Slaapplaatsen.
                var possibleObjectIds = await _unitOfWork.Accommodatie.FindWhere(a => a.IsDeleted == null
                && a.OnlineBeschikbaar == true
                && a.MinAantalPersonen <= message.Persons
                && a.Slaapplaatsen >= message.Persons).Select(a => a.ID).ToListAsync();

                if (message.ObjectIds == null || message.ObjectIds.Count == 0)
                {
                    message.ObjectIds = possibleObjectIds;
                }
                else
                {
                    message.ObjectIds = message.ObjectIds.Where(o => possibleObjectIds.Contains(o)).ToList();
                }
            }

            // The actual stay search is delegated. Arrangements and the date range pass through
            // unchanged.
            var result = await _dispatcher.DispatchWithResultAsync(new GetPossibleStaysRequest()
            {
                ObjectIds = message.ObjectIds.ToArray(),
                GroupIds = message.GroupId.ToArray(),
                Arrangements = message.Arrangements,
                From = message.From,
                Until = message.Until
            });

            // Yields one date per returned stay. The same arrival date can appear more than once.
            return result.Select(s => s.Arrival).ToList();
        }

        /// <summary>
        /// The arrival days of one accommodation: the days its available price rows from From up
        /// to and including Until start on, less those whose missing nights to the minimum stay
        /// are booked (FilterPeriods), in date order.
        /// </summary>
        private async Task<List<DateTime>> HandleSingle(GetPossibleArrivalsRequest message)
        {
            // Sorting by date and then AantalNachten means FilterPeriods sees the shortest row for
            // each date first.
            var boekingen = await _unitOfWork.Boekingstabel.AsNoTracking()
                .Where(b => b.AccommodatieID == message.ObjectId && b.Beschikbaar && b.IsDeleted == null && !b.Uitgeschakeld
                            && b.Datum >= message.From && b.Datum <= message.Until)
                .OrderBy(b => b.Datum).ThenBy(b => b.AantalNachten).ToListAsync();
            return (await FilterPeriods(boekingen, message)).Select(b => b.Datum).OrderBy(d => d).ToList();
        }

        private async Task<List<Boekingstabel>> FilterPeriods(List<Boekingstabel> boekingen, GetPossibleArrivalsRequest message)
        {
            // Keyed by Datum, so each arrival date is kept at most once, from the first row for
            // that date that passes.
            Dictionary<DateTime, Boekingstabel> result = new Dictionary<DateTime, Boekingstabel>();
            // With no rows, no booked-period request is dispatched.
            if (!boekingen.Any())
            {
                return boekingen;
            }

            var ids = boekingen.Where(b => b.AccommodatieID.HasValue).Select(b => b.AccommodatieID.Value).ToArray();

            if (!ids.Any())
            {
                return boekingen;
            }

            var periods = await _dispatcher.DispatchWithResultAsync(new GetBookedPeriodsRequest()
            {
                From = message.From,
                Until = message.Until,
                ObjectIds = ids
            });

            foreach (var boekingstabel in boekingen)
            {
                if (!result.ContainsKey(boekingstabel.Datum))
                {
                    // The row is shorter than the minimum stay, so the stay would have to run past
                    // EindDatum by the missing nights. The row is kept only if no booked period of
                    // the accommodation overlaps Datum to that extended end. Example: Datum 1st,
                    // EindDatum 3rd, AantalNachten 2, minimum 4 gives an end on the 5th. A booking
                    // from the 4th to the 6th overlaps (4 < 5 and 1 < 6), so the row is dropped.
                    if (boekingstabel.MinimumAantalNachten > boekingstabel.AantalNachten)
                    {
                        if (!periods.Any(b => b.ObjectId == boekingstabel.AccommodatieID.GetValueOrDefault() && b.Arrival.Date < boekingstabel.EindDatum.AddDays(boekingstabel.MinimumAantalNachten - boekingstabel.AantalNachten).Date && boekingstabel.Datum.Date < b.Departure.Date))
                        {
                            result.Add(boekingstabel.Datum, boekingstabel);
                        }
                    }
                    else
                    {
                        result.Add(boekingstabel.Datum, boekingstabel);
                    }
                }
            }

            // Dictionary value order is not something to rely on, so HandleSingle sorts the dates
            // afterwards.
            return result.Values.ToList();
        }
    }
}
