/*
 * Exposes Airbnb listing and reservation operations as thin pass-throughs. Each method hands the
 * caller's request object unchanged to IDispatcher.DispatchWithResultAsync and returns the typed
 * result the dispatcher produces, so the request type alone decides which handler runs and what
 * comes back. No validation, mapping or error handling happens here: exceptions and null results
 * from the dispatcher reach the caller as they are. The injected dispatcher is disposed with the
 * controller.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Airbnb.Models;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Messaging.Interfaces;
using Garrofen.OTA.Classes;
using Microsoft.Extensions.Configuration;

namespace Garrofen.Business
{
    public class Airbnbcontroller : BusinessController, IAirbnbController
    {
        readonly IDispatcher _dispatcher;


        public Airbnbcontroller(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }


        /// <summary>
        /// The bool comes straight from the dispatched handler; this method gives no meaning of its
        /// own to true or false.
        /// </summary>
        public async Task<bool> ConnectListing(ConnectAirbnbListing request)
        {
            var success = await _dispatcher.DispatchWithResultAsync(request);
            return success;
        }

        /// <summary>
        /// Disposing the controller also disposes the dispatcher instance it was given; a null
        /// dispatcher is skipped.
        /// </summary>
        public override void Dispose()
        {
            _dispatcher?.Dispose();
        }

        public async Task<AvailabilitySetting> GetAvailabilitySettings(AirbnbListingAvailabilitySettings request)
        {
            var result = await _dispatcher.DispatchWithResultAsync(request);
            return result;
        }

        public async Task<ListingBookingSettings> GetBookingSettings(AirbnbListingBookingSettings request)
        {
            var result = await _dispatcher.DispatchWithResultAsync(request);
            return result;
        }

        public async Task<List<AirbnbListing>> GetListings(GetAirbnbListings request)
        {
            var result = await _dispatcher.DispatchWithResultAsync(request);
            return result;
        }

        public async Task<ListingPriceSettings> GetPriceSettings(AirbnbListingPriceSettings request)
        {
            var result = await _dispatcher.DispatchWithResultAsync(request);
            return result;
        }

        public async Task<bool> CancelReservation(CancelAirbnbReservationRequest request)
        {
            var result = await _dispatcher.DispatchWithResultAsync(request);
            return result;
        }

        public async Task<bool> AcceptReservation(AcceptAirbnbReservationRequest request)
        {
            var result = await _dispatcher.DispatchWithResultAsync(request);
            return result;
        }

        /// <summary>
        /// Returns the handler's string result verbatim.
        /// </summary>
        public async Task<string> CreateUpdateListingContent(CreateUpdateListingContent request)
        {
            var result = await _dispatcher.DispatchWithResultAsync(request);
            return result;
        }
    }
}
