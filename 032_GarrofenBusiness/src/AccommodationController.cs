/*
 * Serves accommodation, group, booking-table and master-object lookups, plus jobs that copy images
 * and general terms to storage. Each operation becomes a request object handed to the injected
 * dispatcher. Methods fill request properties or constructor arguments from their parameters and
 * return what the dispatcher gives back, at most picking the list out of a tuple result. Several
 * operations come as synchronous and asynchronous pairs that build the same request type. The
 * dispatcher field is the only state and is disposed together with the controller.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Business.Requests;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Garrofen.Business
{
    public class AccommodationController : BusinessController, IAccommodationController
    {
        /// <summary>
        /// Set once in the constructor and used by the methods below. The constructor does not
        /// check for null: Dispose tolerates a null dispatcher through ?., but any other call would
        /// throw NullReferenceException.
        /// </summary>
        private readonly IDispatcher _dispatcher;

        public AccommodationController(IDispatcher dispatcher) => _dispatcher = dispatcher;

        /// <summary>
        /// Both group methods default to online groups only and a null platform key, and the null
        /// is copied into the request unchanged.
        /// </summary>
        public List<ReserveringGroep> GetAllGroups(bool getOnlineOnly = true, string platformkey = null)
            => _dispatcher.DispatchWithResult(new GetAllGroupsRequest
            {
                GetOnlineOnly = getOnlineOnly,
                Platformkey = platformkey
            });

        /// <summary>
        /// Async twin of GetAllGroups with the same request and defaults. It returns the
        /// dispatcher's task directly instead of awaiting it.
        /// </summary>
        public Task<List<ReserveringGroep>> GetAllGroupsAsync(bool getOnlineOnly = true, string platformkey = null) 
            => _dispatcher.DispatchWithResultAsync(new GetAllGroupsRequest
            {
                GetOnlineOnly = getOnlineOnly,
                Platformkey = platformkey
            });

        /// <summary>
        /// The request constructor takes arrival, then departure, then the id. Swapping the two
        /// dates still compiles, because both are DateTime.
        /// </summary>
        public List<Boekingstabel> GetBoekingTabel(DateTime aankomst, DateTime vertrek, int id) =>
            _dispatcher.DispatchWithResult(new GetBoekingstabelRequest(aankomst, vertrek, id));

        /// <summary>
        /// Builds the same GetAccommodationRequest as the synchronous GetById below, except that
        /// isObject here is a plain bool and cannot be null.
        /// </summary>
        public Task<Accommodatie> GetByIdAsync(int id, bool isObject, bool newPricing) => 
            _dispatcher.DispatchWithResultAsync(new GetAccommodationRequest(id, isObject, newPricing));

        /// <summary>
        /// Paged lookup in which only the caller's parameters vary: the literal arguments false,
        /// true and true are the same on every call. platformkey defaults to an empty string rather
        /// than null. The tuple pairs the accommodation list with an int supplied by the
        /// dispatcher.
        /// </summary>
        public Task<Tuple<List<Accommodatie>, int>> GetByIds(int[] ids, int page, int? pageSize, DateTime? changedSince, bool getAll = false, bool isOnline = true,
            string platformkey = "", string languageCode = null)
        => _dispatcher.DispatchWithResultAsync(
            new GetAccommodationsRequest(ids, page, false, true, isOnline, changedSince, getAll, true,
                pageSize, platformkey, languageCode));

        /// <summary>
        /// Keeps only Item1 and drops the int. It sends GetAccommodationsRequest(false, false), the
        /// same request as GetAllAsync() with both flags left at false.
        /// </summary>
        public List<Accommodatie> ReadAll() => _dispatcher.DispatchWithResult(new GetAccommodationsRequest(false, false)).Item1;

        /// <summary>
        /// Awaits the dispatch so it can unwrap Item1. For example, GetAllAsync(true) sends
        /// GetAccommodationsRequest(true, false) and returns its list.
        /// </summary>
        public async Task<List<Accommodatie>> GetAllAsync(bool loadKenmerken = false, bool loadEigenaren = false)
        {
            var result = await _dispatcher.DispatchWithResultAsync(new GetAccommodationsRequest(loadKenmerken, loadEigenaren));
            return result.Item1;
        }

        /// <summary>
        /// All seven storage jobs work the same way: accommodation, cost, settings, arrangement,
        /// rateplan and park images, plus general terms. Each sends a request carrying only the
        /// account name and returns the dispatcher's task, which has no result.
        /// </summary>
        public Task AccommodationImagesToStorage(string accountName) =>
            _dispatcher.DispatchAsync(new AccommodationImagesToStorageRequest { AccountName = accountName });

        public Task CostImagesToStorage(string accountName) =>
            _dispatcher.DispatchAsync(new CostImagesToStorageRequest { AccountName = accountName});

        public Task SettingsImagesToStorage(string accountName) =>
            _dispatcher.DispatchAsync(new SettingsImagesToStorageRequest { AccountName = accountName });

        /// <summary>
        /// Returns int and string pairs. internalName is passed straight through to the request
        /// constructor.
        /// </summary>
        public List<Tuple<int, string>> GetAccommodations(bool internalName) =>
            _dispatcher.DispatchWithResult(new GetAllAccommodationsRequest(internalName));

        /// <summary>
        /// Synchronous multi-id overload, separate from the paged async GetByIds above. It sends
        /// GetAccommodationsReservationRequest and returns a plain list with no page or count.
        /// </summary>
        public List<Accommodatie> GetByIds(int[] id, bool? isObject, bool newPricing)
        {
            var request = new GetAccommodationsReservationRequest(id, isObject, newPricing);
            return _dispatcher.DispatchWithResult(request);
        }

        public Accommodatie GetById(int id, bool? isObject, bool newPricing) => _dispatcher.DispatchWithResult(new GetAccommodationRequest(id, isObject, newPricing));

        /// <summary>
        /// The lookups by owner, Tor code, Cubilis code, Webhotelier code, Atl code and group id
        /// each set one property on their request and return the list unchanged. Only the owner
        /// lookup also takes an optional platform key.
        /// </summary>
        public List<Accommodatie> GetForEigenaar(int eigenaar, string platformKey = null) =>
           _dispatcher.DispatchWithResult(new GetAccommodationsForEigenaarRequest
           {
               Eigenaar = eigenaar,
               PlatformKey = platformKey
           });

        public List<Accommodatie> GetByTorCode(string code) =>
            _dispatcher.DispatchWithResult(new GetAccommodationsForTorCode
            {
               TorCode = code
            });

        public List<Accommodatie> GetByCubilisId(string code) =>
            _dispatcher.DispatchWithResult(new GetAccommodationsForCubilisCode()
            {
                CubilisCode = code
            });

        public List<Accommodatie> GetByGroupId(int groupId) =>
            _dispatcher.DispatchWithResult(new GetAccommodationsByGroupId()
            {
                GroupId = groupId
            });

        /// <summary>
        /// Disposes the dispatcher that was passed in, so the controller acts as its owner. A
        /// dispatcher shared with other objects is disposed for them as well.
        /// </summary>
        public override void Dispose()
        {
            _dispatcher?.Dispose();
        }

        public Task ArrangementImagesToStorage(string accountName) =>
            _dispatcher.DispatchAsync(new ArrangementImagesToStorageRequest { AccountName = accountName });

        public Task RateplanImagesToStorage(string accountName) =>
           _dispatcher.DispatchAsync(new RateplanImagesToStorageRequest { AccountName = accountName });

        public List<Accommodatie> GetByWebhotelierCode(string code) =>
           _dispatcher.DispatchWithResult(new GetAccommodationsForWebhotelierCode
           {
               Code = code
           });

        public IEnumerable<Accommodatie> GetAvailableAccommodations(DateTime aankomst, DateTime vertrek)
        {
            // Retrieve all accommodations
            var all = ReadAll();
            return all;
        }

        public List<Accommodatie> GetByAtlCode(string code) =>
          _dispatcher.DispatchWithResult(new GetAccommodationsForAtlCode
          {
              AtlCode = code
          });

        /// <summary>
        /// Returns the dispatcher's int array as is for the given platform key.
        /// </summary>
        public int[] GetMasterObjectIds(string platformKey) => _dispatcher.DispatchWithResult(new GetMasterObjectIds { PlatformKey = platformKey });

        public Task GeneralTermsToStorage(string accountName) =>
            _dispatcher.DispatchAsync(new GeneralTermsToStorageRequest { AccountName = accountName });

        public Task ParkImagesToStorage(string accountName) =>
            _dispatcher.DispatchAsync(new ParkImagesToStorageRequest { AccountName = accountName });
    }
}
