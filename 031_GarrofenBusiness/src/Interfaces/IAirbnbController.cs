/*
 * Declares a disposable contract for Airbnb operations, where every method takes a single request
 * object and returns a Task.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Airbnb.Models;
using Garrofen.Business.Requests;

namespace Garrofen.Business.Interfaces
{
    public interface IAirbnbController : IDisposable
    {
        Task<ListingPriceSettings> GetPriceSettings(AirbnbListingPriceSettings request);
        Task<AvailabilitySetting> GetAvailabilitySettings(AirbnbListingAvailabilitySettings request);
        Task<ListingBookingSettings> GetBookingSettings(AirbnbListingBookingSettings request); 
        Task<List<AirbnbListing>> GetListings(GetAirbnbListings request);
        /// <summary>
        /// Connect, cancel and accept report their outcome only as a bool.
        /// </summary>
        Task<bool> ConnectListing(ConnectAirbnbListing request);
        Task<bool> CancelReservation(CancelAirbnbReservationRequest request);
        Task<bool> AcceptReservation(AcceptAirbnbReservationRequest request);
        /// <summary>
        /// Returns a string rather than a bool, unlike the other write operations.
        /// </summary>
        Task<string> CreateUpdateListingContent(CreateUpdateListingContent request);
    }
}
