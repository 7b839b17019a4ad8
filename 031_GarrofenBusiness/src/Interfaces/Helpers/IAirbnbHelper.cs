/*
 * Wraps Airbnb reservation access: mapping, listing availability for a date range, future host
 * reservations, details and alterations by confirmation code, and syncing a listing to storage.
 */
using System;
using Garrofen.Airbnb.Models;
using Garrofen.Gateways.Interfaces.ChannelManagers;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Garrofen.Business.Interfaces.Helpers;

public interface IAirbnbHelper : IDisposable
{
    /// <summary>
    /// Receives the raw JSON text alongside the already parsed Airbnb Reservation object.
    /// </summary>
    ChannelReservation MapToChannelReservation(Reservation airbnbReservation, string originaljson);
    bool IsListingAvailable(string listing, DateTime arrival, DateTime departure);
    Task<List<Reservation>> GetFutureReservationsForHost();
    Task<Reservation> GetReservationDetails(string confirmationcode);
    Task<Reservation> GetReservationAlterations(string confirmationcode);
    Task SyncToStorage(string listingId);
}
