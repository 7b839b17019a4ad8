/*
 * Declares a disposable contract for mapping external id strings to data entities. It has three
 * families of methods: Init methods that take id arrays with an onlyId flag, Get methods that
 * return entities for ids, and GetOrCreate methods. Languages and countries go by a single string
 * id and return one entity, and booking prices use int ids instead of strings.
 */
using System;
using System.Collections.Generic;
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces
{
    public interface IExternalIdHelper : IDisposable
    {
        /// <summary>
        /// onlyId asks Init to load the ids only instead of whole entities; left out, whole entities are loaded.
        /// </summary>
        void InitParks(string[] accommodationIds, bool onlyId = false);
        void InitAccommodations(string[] accommodationIds, bool onlyId = false);
        void InitActions(string[] actions, bool onlyId = false);
        void InitArrangements(string[] arrangementIds, bool onlyId = false);
        /// <summary>
        /// onlyId has no default here, nor for InitGuests, InitCountries and InitReservations.
        /// </summary>
        void InitCosts(string[] costIds, bool onlyId);
        void InitGuests(string[] guestIds, bool onlyId);
        /// <summary>
        /// InitCountries and InitLanguages take no id array.
        /// </summary>
        void InitCountries(bool onlyId);
        void InitLanguages(bool onlyId = false);
        void InitReservationGroups(string[] groupIds, bool onlyId = false);
        void InitRateplans(string[] rateplanIds, bool onlyId = false);
        void InitFeatures(string[] featureIds, bool onlyId = false);
        void InitReservations(string[] reservationIds, bool onlyId);
        /// <summary>
        /// Booking prices use int ids, in line with GetBookingPrice and GetOrCreateBookingPrices.
        /// </summary>
        void InitBookingPrice(int[] bookingPriceIds, bool onlyId = false);

        List<Reservering> GetReservation(string[] id);
        List<Actie> GetAction(string[] id);
        List<Arrangement> GetArrangement(string[] id);
        List<ExtraKosten> GetCost(string[] id);
        List<Klant> GetGuest(string[] id);
        /// <summary>
        /// Looks up guests by open id instead of external id.
        /// </summary>
        List<Klant> GetGuestsByOpenId(string[] id);
        Taal GetLanguage(string id);
        Land GetCountry(string id);
        List<Accommodatie> GetAccommodation(string[] id);
        List<Rateplan> GetRateplan(string[] id);
        List<Park> GetPark(string[] id);
        List<BookingPrice> GetBookingPrice(int[] ids);

        /// <summary>
        /// The GetOrCreate family also covers reservation groups and features, which have no plain
        /// Get method.
        /// </summary>
        List<Park> GetOrCreatePark(string[] id);
        List<BookingPrice> GetOrCreateBookingPrices(int[] id);
        /// <summary>
        /// Each element pairs a string reservation id with an int guest id.
        /// </summary>
        List<Reservering> GetOrCreateReservation((string, int)[] id_guestId);
        List<Actie> GetOrCreateAction(string[] id);
        List<Arrangement> GetOrCreateArrangement(string[] id);
        List<ExtraKosten> GetOrCreateCost(string[] id);
        List<Klant> GetOrCreateGuest(string[] id);
        Taal GetOrCreateLanguage(string id);
        Land GetOrCreateCountry(string id);
        List<Accommodatie> GetOrCreateAccommodation(string[] id);
        List<ReserveringGroep> GetOrCreateReservationGroup(string[] id);
        List<Rateplan> GetOrCreateRateplan(string[] id);
        List<Kenmerk> GetOrCreateFeature(string[] id);
        /// <summary>
        /// Keyed by a decimal percentage rather than an id.
        /// </summary>
        BtwPercentage GetOrCreateBtwPercentage(decimal percentage);
    }
}
