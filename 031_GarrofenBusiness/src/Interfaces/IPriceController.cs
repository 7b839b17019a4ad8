/*
 * Declares the disposable pricing and availability contract. Synchronous void operations work on
 * availability, max stays, manual changes and the booking price table, mostly over nullable
 * DateTime bounds. Asynchronous reads and writes cover price items, availability per group, booked
 * periods and rate-plan closures, each keyed by group and object ids. GetBookedPeriods and
 * GetBookedPeriodsNormal return the same BookedPeriod list type in async and synchronous form.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Data.Models;
using Garrofen.Dto;

namespace Garrofen.Business.Interfaces
{
    public interface IPriceController : IDisposable
    {
        /// <summary>
        /// Overload for one accommodation with fixed arrival and departure; the overload declared
        /// further down takes a nullable range and no accommodation.
        /// </summary>
        void UpdateAvailability(int accommodation, DateTime arrival, DateTime departure);

        void OptimizePrices(bool onlyMaxstays, DateTime? from, DateTime? until);

        void OptimizeDatabase();

        /// <summary>
        /// Takes a Channel along with the accommodation and the nullable range.
        /// </summary>
        void CalculateMaxstays(int accommodation, DateTime? from, DateTime? until, Channel channel);
        
        Task<List<Boekingstabel>> FetchBoekingstabel(DateTime from, int numberOfItems);

        Task<List<Availability>> GetAvailability(DateTime from, DateTime until, int group);

        /// <summary>
        /// Asynchronous counterpart of GetBookedPeriodsNormal; both take an array of object ids.
        /// </summary>
        Task<List<BookedPeriod>> GetBookedPeriods(DateTime from, DateTime until, int[] objectId);

        List<BookedPeriod> GetBookedPeriodsNormal(DateTime from, DateTime until, int[] objectId);

        void SetMaxStays(DateTime? from, DateTime? until);
        
        void UpdateAvailability(DateTime? from, DateTime? until);

        void FixManualChanges(DateTime? from, DateTime? until);

        void UpdateBookingPriceTable(DateTime from, DateTime until, int accommodationId);

        Task<List<PriceItem>> GetPrices(int groupId, int objectId, DateTime from, DateTime until);

        /// <summary>
        /// alsoSetRestrictions is passed with the price items, and the call returns a bool.
        /// </summary>
        Task<bool> UpdatePrices(int groupId, int objectId, List<PriceItem> priceItems, bool alsoSetRestrictions);
        
        Task<List<RateplanClosedItem>> GetRateplanClosed(int groupId, int objectId, DateTime @from, DateTime until);

        /// <summary>
        /// Write counterpart of GetRateplanClosed, taking the same group and object ids.
        /// </summary>
        Task<bool> SetRateplanClosed(int groupId, int objectId, List<RateplanClosedItem> rateplanClosedItems);
    }
}
