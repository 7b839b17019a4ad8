/*
 * Declares a disposable contract for booking-period queries over date ranges: blocked, booked,
 * free and bookable periods, possible arrivals, departures and stays, availability, price
 * definitions and bookable months. Most members are Task-returning and take optional filters as
 * nullable ints, group id lists and object id lists. One member writes: UpdateBlockedPeriod
 * creates or changes a blocked period according to a CrudAction.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Requests;
using Garrofen.Data.Models;
using Garrofen.Dto;

namespace Garrofen.Business.Interfaces
{
    public interface IBookingPeriodController : IDisposable
    {
        /// <summary>
        /// group defaults to null, so callers may leave out the group filter.
        /// </summary>
        List<AccommodatieBlokkering> GetBlockedPeriods(DateTime from, DateTime until, int? group = null);
        Task<List<DateTime>> GetBookableMonths(List<int> groupIds, int? persons, int? numberOfPets, int[] arrangements, int[] objectIds);
        /// <summary>
        /// Unlike GetBookableMonths, objectIds is a List&lt;int&gt; here rather than an array.
        /// </summary>
        Task<List<BookablePeriod>> GetBookablePeriods(DateTime from, DateTime until, List<int> groupIds, int? numberOfPersons, int? numberOfPets, List<int> objectIds);
        Task<List<Availability>> GetAvailability(DateTime @from, DateTime until, int group, DateTime? changedSince);
        /// <summary>
        /// Takes guest counts per age group as separate nullable ints next to numberOfPersons, and
        /// a permutated flag that the with-costs variant below lacks.
        /// </summary>
        Task<List<BoekingsTabelWithCost>> GetFreePeriods(DateTime from, DateTime until, List<int> groupIds, int? objectId, int[] actions, int[] arrangements, int? numberOfPersons, int? babies, int? childs, int? youths, int? adults, int? seniors, int? pets, bool permutated, DateTime? changedSince, List<int> objectIds, int? rateplanId, string platformkey);
        /// <summary>
        /// Compared with GetFreePeriods this variant has no arrangements or permutated parameter
        /// but adds a touroperator string.
        /// </summary>
        Task<List<BoekingsTabelWithCost>> GetFreePeriodsWithCosts(DateTime from, DateTime until, List<int> groupIds, int? objectId, int[] actions, int? numberOfPersons, int? babies, int? childs, int? youths, int? adults, int? seniors, int? pets, DateTime? changedSince, List<int> objectIds, int? rateplanId, string platformkey, string touroperator);
        /// <summary>
        /// accommodations carries a list of AccomodationToBook entries next to the plain objectIds
        /// list, and flexibledays is nullable.
        /// </summary>
        Task<List<FreeObject>> GetFreeObjects(DateTime arrival, DateTime departure, int? numberOfPersons, int? babies, int? childs, int? youths, int? adults, int? seniors, int? pets, List<int> groupIds, int[] actions, int[] arrangements, int? objectId, int? flexibledays, List<int> objectIds, List<AccomodationToBook> accommodations, int? rateplanId, string platformkey);
        /// <summary>
        /// This overload selects the object by name; the next selects it by int id and adds
        /// getOwnBooking and getGroupIfNeeded flags.
        /// </summary>
        Task<List<BookedPeriod>> GetBookedPeriods(string objectName, DateTime from, DateTime until, bool concatPeriods, bool isIcal, bool onlyBlocked);
        Task<List<BookedPeriod>> GetBookedPeriods(int objectId, DateTime from, DateTime until, bool concatPeriods, bool getOwnBooking, bool isIcal, bool onlyBlocked, bool getGroupIfNeeded);
        Task<List<BookedPeriod>> GetAllBookedPeriods(DateTime from, DateTime until);
        /// <summary>
        /// Synchronous and takes an array of object ids, unlike the Task-returning single-object
        /// overloads above.
        /// </summary>
        List<BookedPeriod> GetBookedPeriodsSynced(int[] objectId, DateTime from, DateTime until, bool concatPeriods, bool getOwnBooking, bool isIcal);
        Task<List<PriceDefinition>> GetPriceDefinitions(DateTime @from, DateTime until, int? objectId);
        Task<List<DateTime>> GetPossibleDepartures(DateTime from, int? objectId, List<int> groupIds, int? numberOfPersons, int? numberOfPets, int[] arrangements, List<int> objectIds);
        /// <summary>
        /// Every filter here is an array or nullable, including both date bounds, so any of them
        /// can be left out.
        /// </summary>
        Task<List<PossibleStay>> GetPossibleStays(int[] actions, int[] arrangements, ArrivalDays? arrivaldays, DateTime? from, int[] groupIds, int? maxLengthOfStay, int? minLenghtOfStay, int[] objectIds, DateTime? until, List<AccomodationToBook> accommodations, string platformkey);
        Task<List<DateTime>> GetPossibleArrivals(DateTime from, DateTime until, int? priceId, int? objectId, List<int> groupIds, int? numberOfPersons, int? numberOfPets, int[] arrangements, List<int> objectIds);
        /// <summary>
        /// crudActie picks the operation and id is nullable; the int result is returned through the
        /// Task.
        /// </summary>
        Task<int> UpdateBlockedPeriod(CrudAction crudActie, int? id, int accommodationId, DateTime from, DateTime until, bool withTime, string reason, string createdBy);
    }
}
