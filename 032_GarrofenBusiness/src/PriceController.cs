/*
 * Exposes pricing and availability operations by turning each call into a request for the injected
 * dispatcher. Query members return the dispatcher's task, except GetBookedPeriodsNormal, which
 * blocks for the result. The void maintenance members dispatch synchronously, most of them inside
 * try/catch blocks that discard any exception. OptimizePrices chains availability, manual-change
 * and max-stay steps, and each step runs even when an earlier one failed.
 */
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Business.Handlers.API;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Business.Interfaces.Requests.PrijzenBeheer;
using Garrofen.Business.Requests;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;
using System;
using System.Linq;

namespace Garrofen.Business
{
    public class PriceController : BusinessController, IPriceController
    {
        #region Fields

        private readonly IDispatcher _dispatcher;

        #endregion

        #region Constructor

        public PriceController(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }

        #endregion

        #region Methods

        public override void Dispose()
        {
            _dispatcher?.Dispose();
        }

        /// <summary>
        /// Both arguments are forwarded unchanged, and the dispatcher's task is returned without
        /// awaiting.
        /// </summary>
        public Task<List<Boekingstabel>> FetchBoekingstabel(DateTime from, int numberOfDays)
        {
            return _dispatcher.DispatchWithResultAsync(
                new FetchBoekingstabelRequest()
                {
                    From = from,
                    NumberOfDays = numberOfDays
                });
        }


        /// <summary>
        /// Any exception from the dispatch is caught and dropped, so the caller cannot tell whether
        /// max stays were set. Null bounds are forwarded as null.
        /// </summary>
        public void SetMaxStays(DateTime? from, DateTime? until)
        {
            try
            {
                _dispatcher.Dispatch(new SetMaxstaysRequest() { From = from, Until = until });
            }
            catch
            {
            }
        }

        /// <summary>
        /// Exceptions from this dispatch are not caught, unlike SetMaxStays and FixManualChanges.
        /// </summary>
        public void UpdateAvailability(DateTime? from, DateTime? until)
        {
            _dispatcher.Dispatch(new UpdateAvailabilityRequest());
        }

        /// <summary>
        /// Any exception from the dispatch is discarded.
        /// </summary>
        public void FixManualChanges(DateTime? from, DateTime? until)
        {
            try
            {
                _dispatcher.Dispatch(new FixManualChangesRequest());
            }
            catch
            {
            }
        }

        /// <summary>
        /// Any exception from the dispatch is discarded.
        /// </summary>
        public void OptimizeDatabase()
        {
            try
            {
                _dispatcher.Dispatch(new OptimizeDatabase());
            }
            catch
            {
            }
        }

        /// <summary>
        /// Sends IsFullSync true, whereas LocalDatabaseController sends false for the same request
        /// type. Any exception is discarded.
        /// </summary>
        public void UpdateBookingPriceTable(DateTime from, DateTime until, int accommodationId)
        {
            try
            {
                _dispatcher.Dispatch(new UpdateBookingPriceTableRequest()
                {
                    From = from,
                    Until = until,
                    AccommodationId = accommodationId,
                    IsFullSync = true
                });
            }
            catch
            {

            }
        }

        /// <summary>
        /// With onlyMaxstays false, the order is availability, then manual-change fixing, then max
        /// stays; with true, only the max-stay step runs. Each step has its own catch, so a failing
        /// step does not stop the next.
        /// </summary>
        public void OptimizePrices(bool onlyMaxstays, DateTime? from, DateTime? until)
        {
            if (!onlyMaxstays)
            {
                try
                {
                    _dispatcher.Dispatch(new UpdateAvailabilityRequest());
                }
                catch
                {
                }
                try
                {
                    _dispatcher.Dispatch(new FixManualChangesRequest());
                }
                catch
                {
                }
            }
            try
            {
                _dispatcher.Dispatch(new SetMaxstaysRequest() { From = from, Until = until });
            }
            catch
            {
            }
        }

        /// <summary>
        /// Both bounds are cut to midnight with .Date. For example, a from of 14:30 becomes 00:00
        /// of the same day, so the time of day never reaches the request.
        /// </summary>
        public Task<List<Availability>> GetAvailability(DateTime from, DateTime until, int group)
        {
            return _dispatcher.DispatchWithResultAsync(
                new GetAvailabilityRequest()
                {
                    From = from.Date,
                    Until = until.Date,
                    GroupId = group
                });
        }

        /// <summary>
        /// The group argument is sent as AccommodationId together with the channel. Unlike
        /// SetMaxStays, exceptions reach the caller.
        /// </summary>
        public void CalculateMaxstays(int group, DateTime? from, DateTime? until, Channel channel)
        {
            _dispatcher.Dispatch(new SetMaxstaysRequest() { From = from, Until = until, AccommodationId = group, Channel = channel });
        }

        /// <summary>
        /// Fills the accommodation and stay dates, and lets any exception propagate.
        /// </summary>
        public void UpdateAvailability(int accommodation, DateTime arrival, DateTime departure)
        {
            _dispatcher.Dispatch(new UpdateAvailabilityRequest() { Accommdation = accommodation, Arrival = arrival, Departure = departure });
        }

        public Task<List<Dto.BookedPeriod>> GetBookedPeriods(DateTime from, DateTime until, int[] objectId)
        {
            return _dispatcher.DispatchWithResultAsync(
                new GetBookedPeriodsRequest()
                {
                    From = from,
                    Until = until,
                    ObjectIds = objectId
                });
        }

        /// <summary>
        /// Sends the same request as GetBookedPeriods, but dispatched synchronously, so the calling
        /// thread waits for the list.
        /// </summary>
        public List<Dto.BookedPeriod> GetBookedPeriodsNormal(DateTime from, DateTime until, int[] objectId)
        {
            return _dispatcher.DispatchWithResult(
                new GetBookedPeriodsRequest()
                {
                    From = from,
                    Until = until,
                    ObjectIds = objectId
                });
        }

        public Task<List<PriceItem>> GetPrices(int groupId, int objectId, DateTime from, DateTime until)
        {
            return _dispatcher.DispatchWithResultAsync(
                new GetPricesRequest()
                {
                    From = from,
                    Until = until,
                    ObjectID = objectId,
                    GroupID = groupId
                });
        }

        /// <summary>
        /// Returns the dispatcher's boolean result. AlsoSetRestrictions and the item list are
        /// forwarded as given.
        /// </summary>
        public Task<bool> UpdatePrices(int groupId, int objectId, List<PriceItem> priceItems, bool alsoSetRestrictions)
        {
            return _dispatcher.DispatchWithResultAsync(
                new UpdatePriceRequest()
                {
                    PriceItems = priceItems,
                    ObjectID = objectId,
                    GroupID = groupId,
                    AlsoSetRestrictions = alsoSetRestrictions
                });
        }

        public Task<List<RateplanClosedItem>> GetRateplanClosed(int groupId, int objectId, DateTime from, DateTime until)
        {
            return _dispatcher.DispatchWithResultAsync(
                new GetRateplanClosedRequest()
                {
                    From = from,
                    Until = until,
                    ObjectID = objectId,
                    GroupID = groupId
                });
        }

        /// <summary>
        /// The items are forwarded unchanged, and the boolean result comes from the dispatcher's
        /// task.
        /// </summary>
        public Task<bool> SetRateplanClosed(int groupId, int objectId, List<RateplanClosedItem> rateplanClosedItems)
        {
            return _dispatcher.DispatchWithResultAsync(
                new SetRateplanClosedRequest()
                {
                    ObjectId = objectId,
                    GroupID = groupId,
                    RateplanClosedItems = rateplanClosedItems
                }
            );
        }
        #endregion
    }
}
