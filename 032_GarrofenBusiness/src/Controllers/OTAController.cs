using Garrofen.Business.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.OTA.Classes;
using Garrofen.OTA.Classes.Definitions;
using System;
using System.Threading.Tasks;

namespace Garrofen.Business.Controllers
{
    /// <summary>
    /// Thin facade for booking channel (OTA) requests: each method hands its request to the
    /// dispatcher and returns whatever the matching handler produces. No validation or mapping
    /// happens here.
    /// </summary>
    public class OTAController : IOTAController
    {
        #region private variables

        private readonly IDispatcher _dispatcher;

        #endregion private variables

        #region Construction

        public OTAController(IDispatcher dispatcher)
        {
            // The dispatcher is owned by this controller and disposed with it, so it must not be
            // shared with anything that outlives the controller.
            _dispatcher = dispatcher;
        }

        #endregion Construction

        #region IDisposable implementation
        public void Dispose()
        {
            // The null check lets disposal succeed even when the constructor received null.
            // Dispatching through such an instance would still throw.
            _dispatcher?.Dispose();
        }
        #endregion IDisposable implementation

        /// <summary>
        /// To determine which accommodations can be booked via OTA for the specified user
        /// </summary>
        public async Task<AccommodationsResponse> Accommodations(AccommodationsRequest request)
        {
            // The response type comes from the request type; which handler answers is decided by
            // the dispatcher's registrations, not here.
            var result = await _dispatcher.DispatchWithResultAsync(request);
            return result;
        }

        /// <summary>
        /// To determine which Actions can be booked via OTA for the specified user
        /// </summary>
        public async Task<ActionsResponse> Actions(ActionsRequest request)
        {
            var result = await _dispatcher.DispatchWithResultAsync(request);
            return result;
        }

        /// <summary>
        /// To determine which Rateplans can be booked via OTA for the specified user
        /// </summary>
        public async Task<RateplansResponse> Rateplans(RateplansRequest request)
        {
            var result = await _dispatcher.DispatchWithResultAsync(request);
            return result;
        }

        /// <summary>
        /// To determine which Prices can be booked via OTA for the specified user
        /// </summary>
        public async Task<PricesResponse> Prices(PricesRequest request)
        {
            var result = await _dispatcher.DispatchWithResultAsync(request);
            return result;
        }

        /// <summary>
        /// To determine which additional costs exist that must be paid for this accommodation
        /// </summary>
        public async Task<CostsResponse> Costs(CostsRequest request)
        {
            var result = await _dispatcher.DispatchWithResultAsync(request);
            return result;
        }


        /// <summary>
        /// To Search for guests
        /// </summary>
        public async Task<GuestsResponse> Guests(GuestsRequest request)
        {
            var result = await _dispatcher.DispatchWithResultAsync(request);
            return result;
        }

        /// <summary>
        /// To make a reservation in your administration
        /// </summary>
        public async Task<ReservationsResponse> Reservations(ReservationsRequest request)
        {
            var result = await _dispatcher.DispatchWithResultAsync(request);
            return result;
        }

        /// <summary>
        /// To Search for countries
        /// </summary>
        public async Task<CountriesResponse> Countries(CountriesRequest request)
        {
            var result = await _dispatcher.DispatchWithResultAsync(request);
            return result;
        }

        /// <summary>
        /// To search for languages
        /// </summary>
        public async Task<LanguagesResponse> Languages(LanguagesRequest request)
        {
            var result = await _dispatcher.DispatchWithResultAsync(request);
            return result;
        }

        /// <summary>
        /// To determine which Arrangements can be booked via OTA for the specified user
        /// </summary>
        public async Task<ArrangementsResponse> Arrangements(Garrofen.OTA.Classes.ArrangementsRequest request)
        {
            var result = await _dispatcher.DispatchWithResultAsync(request);
            return result;
        }

        /// <summary>
        /// To determine which changes needs to be notified
        /// </summary>
        public async Task<GetUpdatesResponse> GetUpdates(GetUpdates request)
        {
            var result = await _dispatcher.DispatchWithResultAsync(request);
            return result;
        }

        /// <summary>
        /// To mark updates as recieved
        /// </summary>
        public async Task<bool> MarkUpdateRecieved(MarkUpdateReceived request)
        {
            var result = await _dispatcher.DispatchWithResultAsync(request);
            return result;
        }

        /// <summary>
        /// To retrieve the Guest details (to get full Guest detail after making a Reservation through OTA)
        /// </summary>
        public async Task<Guest> GetGuest(GetGuest request)
        {
            var result = await _dispatcher.DispatchWithResultAsync(request);
            return result;
        }

        /// <summary>
        /// To get Park settings
        /// </summary>
        public async Task<ParkSettingsResponse> ParkSettings(ParkSettingsRequest request)
        {
            var result = await _dispatcher.DispatchWithResultAsync(request);
            return result;
        }

        public async Task<FeaturesResponse> Features(FeaturesRequest request)
        {
            var result = await _dispatcher.DispatchWithResultAsync(request);
            return result;
        }

        public async Task<GroupResponse> Groups(GroupsRequest request)
        {
            var result = await _dispatcher.DispatchWithResultAsync(request);
            return result;
        }

        /// <summary>
        /// Returns the handler's boolean result unchanged. Its meaning is set by the handler.
        /// </summary>
        public async Task<bool> RemoveNonExistingPrices(RemoveNonExistingPricesRequest request)
        {
            var result = await _dispatcher.DispatchWithResultAsync(request);
            return result;
        }
    }
}
