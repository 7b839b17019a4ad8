/*
 * Declares asynchronous channel work: availability and price updates for accommodations over a
 * date range, full availability and price runs, fetching reservations, and updates of single
 * records such as costs, guests or reservations by id. Most members take a Channel array naming
 * the channels to act on; some availability and price overloads take none. DeliverMessageDirect is
 * state held by the instance and read or set by callers, and implementations are disposable.
 */
using System;
using System.Threading.Tasks;
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces.Helpers;

public interface IUpdateChannelsHelper : IDisposable
{
    bool DeliverMessageDirect { get; set; }
        
    Task UpdateAvailabilityAsync(DateTime from, DateTime until, int accommodationId, int updateId, UpdateType updatetype);
    /// <summary>
    /// The same for the given channels only (030's ModuleCubilis and ModuleWebhotelier).
    /// </summary>
    Task UpdateAvailabilityAsync(DateTime from, DateTime until, int accommodationId, int updateId, UpdateType updatetype, Channel[] channels);
    
    Task UpdatePrices(DateTime from, DateTime until, int accommodationId, int updateId, Channel[] channels);
    /// <summary>
    /// Takes an array of accommodation ids in one call and no update id, unlike the overloads that
    /// take a single id.
    /// </summary>
    Task UpdatePrices(DateTime from, DateTime until, int[] accommodationId, Channel[] channels);
    Task UpdatePrices(DateTime from, DateTime until, int accommodationId, int updateId);
    /// <summary>
    /// Covers a date range for the given channels without any accommodation id.
    /// </summary>
    Task UpdatePricesFull(DateTime from, DateTime until, Channel[] channels);
    
    /// <summary>
    /// Because of params, callers may list channels one by one or pass none; with none, the method
    /// receives an empty array, not null.
    /// </summary>
    Task FetchReservations(params Channel[] channels);
    
    /// <summary>
    /// Takes only the channels, with no dates or accommodation id.
    /// </summary>
    Task UpdateAvailabilityFullAsync(Channel[] channels);

    /// <summary>
    /// Each per-record update from here on takes the target channels first and the id of one record
    /// second.
    /// </summary>
    Task UpdateAccommodation(Channel[] channels, int accommodationId);
    Task UpdateCost(Channel[] channels, int costId);
    Task UpdateCountry(Channel[] channels, int countryId);
    Task UpdateLanguage(Channel[] channels, int languageId);
    Task UpdateAction(Channel[] channels, int actionId);
    Task UpdateArrangement(Channel[] channels, int arrangementId);
    Task UpdateRateplan(Channel[] channels, int rateplanId);
    Task UpdateGuest(Channel[] channels, int guestId);
    Task UpdateReservation(Channel[] channels, int reservationId);
    
    Task UpdateFeature(Channel[] channels, int iD);
}
