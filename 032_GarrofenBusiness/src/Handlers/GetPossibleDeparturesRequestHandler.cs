/*
 * Works out the possible departure dates for an arrival on the requested From date. Handle narrows
 * the accommodation ids by pet count and by guest count. Each filter intersects its result with
 * the ids already chosen, or takes its result whole when none are chosen. It then dispatches a
 * GetPossibleStaysRequest and keeps the departures of the stay that arrives on From. A request for
 * one accommodation is rewritten by HandleSingle and fed back through Handle, while
 * CanAddDeparture and IsVertrekDag hold separate checks on night counts, weekdays and per-object
 * date lists.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;
using Garrofen.Shared;
using ServiceStack.Logging;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using System.Data.Entity;
using Z.EntityFramework.Plus;
using ServiceStack;

namespace Garrofen.Business.Handlers
{
    public partial class GetPossibleDeparturesRequestHandler : IHandleAsync<GetPossibleDeparturesRequest, List<DateTime>>
    {
        private readonly ILog _logger;
        private readonly IUnitOfWork _unitOfWork;
        private readonly IDispatcher _dispatcher;
        private readonly ISettingsController _settingController;

        public GetPossibleDeparturesRequestHandler(IUnitOfWork unitOfWork, IDispatcher dispatcher, ISettingsController settingsController)
        {
            _unitOfWork = unitOfWork;

            _logger = LogManager.GetLogger(GetType());
            _dispatcher = dispatcher;
            _settingController = settingsController;
        }

        public async Task<List<DateTime>> Handle(GetPossibleDeparturesRequest message)
        {
            _logger.Info("GetPossibleDeparturesRequestHandler", message);
            // Null lists become empty so the filters below and the ToArray calls for the stays
            // request can read them without null checks.
            if (message.GroupId == null)
            {
                message.GroupId = new List<int>();
            }

            if (message.ObjectIds == null)
            {
                message.ObjectIds = new List<int>();
            }

            // A single accommodation takes its own path; HandleSingle clears Accommodation before
            // calling back, so this branch runs at most once per request.
            if (message.Accommodation != null)
            {
                return await HandleSingle(message);
            }


            if (message.NumberOfPets != null)
            {
                // Keeps accommodations that are not deleted, are bookable online, allow pets and
                // take at least the asked number; for example 2 pets keeps one with
                // AantalHuisdieren 3 and drops one with 1.
                var possibleObjectIds = await this._unitOfWork.Accommodatie.FindWhere(a => a.IsDeleted == null && a.OnlineBeschikbaar == true && a.HuisdierenToegestaan == true && a.AantalHuisdieren >= message.NumberOfPets.Value).Select(a => a.ID).ToListAsync();
                // An empty id list means no restriction yet, so the filter's result is taken
                // whole; otherwise only ids present in both lists survive.
                if (message.ObjectIds == null || message.ObjectIds.Count == 0)
                {
                    message.ObjectIds = possibleObjectIds;
                }
                else
                {
                    message.ObjectIds = message.ObjectIds.Where(o => possibleObjectIds.Contains(o)).ToList();
                }

            }

            if (message.Persons != null)
            {
                // The guest count must lie between MinAantalPersonen and Slaapplaatsen inclusive:
                // 4 persons fits a house for 2 to 6 but not one with a minimum of 5.
                var possibleObjectIds = await this._unitOfWork.Accommodatie.FindWhere(a => a.IsDeleted == null && a.OnlineBeschikbaar == true && a.MinAantalPersonen <= message.Persons && a.Slaapplaatsen >= message.Persons).Select(a => a.ID).ToListAsync();
                if (message.ObjectIds == null || message.ObjectIds.Count == 0)
                {
                    message.ObjectIds = possibleObjectIds;
                }
                else
                {
                    message.ObjectIds = message.ObjectIds.Where(o => possibleObjectIds.Contains(o)).ToList();
                }

            }


            // From and Until both carry From, so the stays asked for start on that one day; group
            // ids and arrangements pass through unchanged.
            var possibleStays = await _dispatcher.DispatchWithResultAsync(new GetPossibleStaysRequest()
            {
                ObjectIds = message.ObjectIds.ToArray(),
                GroupIds = message.GroupId.ToArray(),

                Arrangements = message.Arrangements,
                From = message.From,
                Until = message.From
            });

            // Only the stay arriving on the From date, with the time ignored, counts; no such stay
            // yields an empty list, otherwise its departure dates come back with duplicates
            // removed.
            var arrival = possibleStays.Where(a => a.Arrival.Date == message.From.Date).FirstOrDefault();
            return arrival == null ? new List<DateTime>() : arrival.Departures.Select(d => d.Departure).Distinct().ToList();

        }
        /// <summary>
        /// The departures of the one accommodation asked for: the stays query of Handle for just
        /// that accommodation, without the group, pet and guest filters.
        /// </summary>
        private Task<List<DateTime>> HandleSingle(GetPossibleDeparturesRequest message)
        {
            message.ObjectIds = new List<int> { message.Accommodation.Value };
            message.GroupId = new List<int>();
            // Clearing Accommodation keeps the second Handle call out of HandleSingle, and
            // clearing pets and persons skips both id filters, so the single id reaches the stays
            // request as given.
            message.Accommodation = null;
            message.NumberOfPets = null;
            message.Persons = null;
            return Handle(message);
        }

        /// <summary>
        /// True when any listed object has datum in its date list in items; a null id is looked up
        /// as 0, and ids missing from items are skipped.
        /// </summary>
        private bool IsVertrekDag(DateTime datum, List<int?> objectIds, Dictionary<int, List<DateTime>> items)
        {
            foreach (var id in objectIds)
            {
                if (items.TryGetValue(id.GetValueOrDefault(), out List<DateTime> datums))
                {
                    if (datums.Contains(datum))
                    {
                        return true;
                    }
                }
            }
            return false;
        }

        /// <summary>
        /// Checks a booking against every arrangement with PriceType Arrangement; other price types
        /// are ignored, and an empty list gives true.
        /// </summary>
        private static bool CanAddDeparture(List<Arrangement> arrangements, BoekingsTabelWithCost newCosts)
        {
            bool canAdd = true;
            // The booking is read through its Boekingstabel type for the night count and the date.
            Boekingstabel boeking = newCosts;
            foreach (var arrangement in arrangements)
            {
                if (arrangement.PriceType == PriceType.Arrangement)
                {
                    // The night count must fall within MinAantalNachten and MaxAantalNachten
                    // inclusive.
                    if (arrangement.MinAantalNachten > boeking.AantalNachten || arrangement.MaxAantalNachten < boeking.AantalNachten)
                    {
                        canAdd = false;
                    }

                    // Actiefdagen is a weekday bit mask, with Monday as 1 up to Sunday as 64; a
                    // value of 96 (32+64) allows only Saturday and Sunday, so a Friday booking
                    // date fails.
                    if (boeking.Datum.DayOfWeek == DayOfWeek.Monday && (arrangement.Actiefdagen & 1) != 1)
                    {
                        canAdd = false;
                    }
                    if (boeking.Datum.DayOfWeek == DayOfWeek.Tuesday && (arrangement.Actiefdagen & 2) != 2)
                    {
                        canAdd = false;
                    }
                    if (boeking.Datum.DayOfWeek == DayOfWeek.Wednesday && (arrangement.Actiefdagen & 4) != 4)
                    {
                        canAdd = false;
                    }
                    if (boeking.Datum.DayOfWeek == DayOfWeek.Thursday && (arrangement.Actiefdagen & 8) != 8)
                    {
                        canAdd = false;
                    }
                    if (boeking.Datum.DayOfWeek == DayOfWeek.Friday && (arrangement.Actiefdagen & 16) != 16)
                    {
                        canAdd = false;
                    }
                    if (boeking.Datum.DayOfWeek == DayOfWeek.Saturday && (arrangement.Actiefdagen & 32) != 32)
                    {
                        canAdd = false;
                    }
                    if (boeking.Datum.DayOfWeek == DayOfWeek.Sunday && (arrangement.Actiefdagen & 64) != 64)
                    {
                        canAdd = false;
                    }
                }
            }
            // The loop never stops early, and one failing arrangement is enough to return false.
            return canAdd;
        }
    }
}
