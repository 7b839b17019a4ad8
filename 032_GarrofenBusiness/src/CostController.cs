/*
 * Turns cost queries into request objects and passes them to the injected dispatcher, returning
 * whatever the dispatcher produces. Synchronous methods call DispatchWithResult, and the Async
 * variants return the dispatcher's task without awaiting it. No state is kept apart from the
 * dispatcher, which Dispose releases.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Requests;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business
{
    public class CostController : BusinessController, ICostsController
    {
        private readonly IDispatcher _dispatcher;

        public CostController(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }

        /// <summary>
        /// The dispatcher is disposed here even though it came in through the constructor, so this
        /// controller owns it and it must not be shared with code that outlives the controller.
        /// </summary>
        public override void Dispose()
        {
            _dispatcher?.Dispose();
        }

        public List<ExtraKosten> FetchAll(DateTime? changedSince, bool? alsoOffline, string platformKey)
        {
            var request = new FetchAllCostsRequest
            {
                ChangedSince = changedSince,
                AlsoOffline = alsoOffline,
                PlatformKey = platformKey
            };

            var result = _dispatcher.DispatchWithResult(request);

            return result;
        }

        /// <summary>
        /// Builds the same request as FetchAll; the dispatcher's own task is handed back unawaited,
        /// so the caller gets the result when it awaits that task.
        /// </summary>
        public Task<List<ExtraKosten>> FetchAllAsync(DateTime? changedSince, bool? alsoOffline, string platformKey)
        {
            var request = new FetchAllCostsRequest
            {
                ChangedSince = changedSince,
                AlsoOffline = alsoOffline,
                PlatformKey = platformKey
            };

            var result = _dispatcher.DispatchWithResultAsync(request);

            return result;
        }

        /// <summary>
        /// Requests every cost: no change filter, offline ones included and no platform key.
        /// </summary>
        public List<ExtraKosten> FetchAll()
        {
            return FetchAll(changedSince: null, alsoOffline: true, null);
        }

        /// <summary>
        /// Sets Touroperator instead of PlatformKey, and always includes offline costs with no
        /// change filter.
        /// </summary>
        public Task<List<ExtraKosten>> FetchAllForTouroperator(string touroperator)
        {
            var request = new FetchAllCostsRequest
            {
                ChangedSince = null,
                AlsoOffline = true,
                Touroperator = touroperator
            };

            var result = _dispatcher.DispatchWithResultAsync(request);

            return result;
        }

        /// <summary>
        /// UseChannelCode is left at its default here.
        /// </summary>
        public ExtraKosten GetByCodeOrDescription(string description, int? accommodationId)
        {
            var request = new FetchCostByCodeOrDescription
            {
                AccommodationId = accommodationId,
                Description = description
            };

            var result = _dispatcher.DispatchWithResult(request);

            return result;
        }

        public ExtraKosten GetById(int id)
        {
            var request = new GetCostRequest
            {
                Id = id
            };

            var result = _dispatcher.DispatchWithResult(request);

            return result;
        }

        public ExtraKosten GetByCodeOrDescription(string description, int? accommodationId, bool useChannelCode)
        {
            // UseChannelCode is set to true on this request, unlike the two-argument overload.
            var request = new FetchCostByCodeOrDescription
            {
                UseChannelCode = true,
                Description = description,
                AccommodationId = accommodationId
            };

            var result = _dispatcher.DispatchWithResult(request);

            return result;
        }

        public List<CostOutstanding> GetOutstandingCosts(DateTime from, DateTime until, bool forReport = false, int? excludeReservationID = null,
            bool onlyWithStock = true, string costGroup = "", bool inclArrival = true, bool inclDeparture = true)
        {
            // forReport goes to the constructor while the other options are set as properties, and
            // excludeReservationID is copied into ExlcudeReservation. With the defaults,
            // OnlyWithStock is true, CostGroup is an empty string, and InclArrival and
            // InclDeparture are both true.
            var request = new Interfaces.Requests.GetOutstandingCosts(forReport)
            {
                From = from,
                Until = until,
                ExlcudeReservation = excludeReservationID,
                OnlyWithStock = onlyWithStock,
                CostGroup = costGroup,
                InclArrival = inclArrival,
                InclDeparture = inclDeparture
            };

            var result = _dispatcher.DispatchWithResult(request);

            return result;
        }

        public Task<List<CostOutstanding>> GetOutstandingCostsAsync(DateTime from, DateTime until, bool forReport = false, int? excludeReservationID = null,
            bool onlyWithStock = true, string costGroup = "", bool inclArrival = true, bool inclDeparture = true)
        {
            // Same request as GetOutstandingCosts; the dispatcher's task is returned as is.
            var request = new Interfaces.Requests.GetOutstandingCosts(forReport)
            {
                From = from,
                Until = until,
                ExlcudeReservation = excludeReservationID,
                OnlyWithStock = onlyWithStock,
                CostGroup = costGroup,
                InclArrival = inclArrival,
                InclDeparture = inclDeparture
            };

            var result = _dispatcher.DispatchWithResultAsync(request);

            return result;
        }

        public List<CostOutstandingReport> GetOutstandingCostsV2(DateTime from, DateTime until, List<string> costGroup, bool inclArrival = true, bool inclDeparture = true)
        {
            // The V2 request takes a list of cost groups, has no report flag, reservation
            // exclusion or stock option, and yields CostOutstandingReport rows.
            var request = new Interfaces.Requests.GetOutstandingCostsV2
            {
                From = from,
                Until = until,
                CostGroup = costGroup,
                InclArrival = inclArrival,
                InclDeparture = inclDeparture
            };

            var result = _dispatcher.DispatchWithResult(request);

            return result;
        }
    }
}
