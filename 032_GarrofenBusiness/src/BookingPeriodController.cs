/*
 * Serves booking-period queries by copying each method's arguments into a matching request object
 * and passing it to the injected dispatcher. These cover bookable and free periods, free objects,
 * booked and blocked periods, possible arrivals, departures and stays, prices and availability. No
 * filtering, validation or defaulting happens here, apart from truncating dates to midnight in the
 * availability and blocked-period queries and wrapping a single object id in an array. Methods
 * returning Task hand back the dispatcher's task directly rather than awaiting it.
 * GetBookedPeriodsSynced and GetBlockedPeriods use the synchronous dispatch and return the list
 * itself.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business
{
	public class BookingPeriodController : BusinessController, IBookingPeriodController
	{
		/// <summary>
		/// Shared by every query and disposed together with the controller in Dispose.
		/// </summary>
		private readonly IDispatcher _dispatcher;

		public BookingPeriodController(IDispatcher dispatcher)
		{
			_dispatcher = dispatcher;	
		}

		/// <summary>
		/// The dispatcher's task is returned without await, so an exception thrown synchronously by
		/// DispatchWithResultAsync reaches the caller at the call itself, not when the task is
		/// awaited. The same holds for every Task-returning method here.
		/// </summary>
		public Task<List<BookablePeriod>> GetBookablePeriods(DateTime from, DateTime until, List<int> group, int? persons, int? numberOfPets, List<int> objectIds)
		{
			return _dispatcher.DispatchWithResultAsync(new GetBookablePeriodsRequest
			{
				From = from,
				Until = until,
				Group = group,
				ObjectIds = objectIds,
				persons = persons,
				NumberOfPets = numberOfPets
			});
		}

		/// <summary>
		/// Unlike GetFreePeriods, this sends a GetFreePeriodsMelrevanRequest, passes touroperator,
		/// and omits arrangements and the permutated flag. rateplanId goes into Rateplan and pets
		/// into NumberOfPets.
		/// </summary>
		public Task<List<BoekingsTabelWithCost>> GetFreePeriodsWithCosts(DateTime from, DateTime until, List<int> group, int? objectId, int[] actions, int? numberOfPersons, int? babies,
			int? childs, int? youths, int? adults, int? seniors, int? pets, DateTime? changedSince, List<int> objectIds, int? rateplanId, string platformKey, string touroperator)
		{
			return _dispatcher.DispatchWithResultAsync(new GetFreePeriodsMelrevanRequest()
			{
				From = from,
				Until = until,
				Group = group,
				ObjectId = objectId,
				ObjectIds = objectIds,
				Actions = actions,
				NumberOfPersons = numberOfPersons,
				Childs = childs,
				Youths = youths,
				Babies = babies,
				Adults = adults,
				Seniors = seniors,
				NumberOfPets = pets,
				ChangedSince = changedSince,
				Rateplan = rateplanId,
				PlatformKey = platformKey,
				Touroperator = touroperator
			});
		}

		/// <summary>
		/// Null counts for persons, age groups and pets are passed through as null. How they are
		/// treated is left to whatever handles the request.
		/// </summary>
		public Task<List<BoekingsTabelWithCost>> GetFreePeriods(DateTime from, DateTime until, List<int> group, int? objectId, int[] actions, int[] arrangements, int? numberOfPersons, int? babies, int? childs, int? youths, int? adults, int? seniors, int? pets, bool permutated, DateTime? changedSince, List<int> objectIds, int? rateplanId, string platformkey)
		{
			return _dispatcher.DispatchWithResultAsync(new GetFreePeriodsRequest()
			{
				From = from,
				Until = until,
				Group = group,
				ObjectId = objectId,
				ObjectIds = objectIds,
				Actions = actions,
				Arrangements = arrangements,
				NumberOfPersons = numberOfPersons,
				Childs = childs,
				Youths = youths,
				Babies = babies,
				Adults = adults,
				Seniors = seniors,
				NumberOfPets = pets,
				Permutated = permutated,
				ChangedSince = changedSince,
			    Rateplan = rateplanId,
			    Platformkey = platformkey
			});
		}
		
		/// <summary>
		/// objectId is set on ObjectID and objectIds on ObjectIds, so a single object and a list
		/// can be sent together. groupIds becomes Group.
		/// </summary>
		public Task<List<FreeObject>> GetFreeObjects(DateTime arrival, DateTime departure, int? numberOfPersons, int? babies, int? childs, int? youths, int? adults, int? seniors, int? pets, List<int> groupIds, int[] actions, int[] arrangements, int? objectId, int? flexibleDays, List<int> objectIds, List<AccomodationToBook> accommodations, int? rateplanId, string platformkey)
		{
			return _dispatcher.DispatchWithResultAsync(new GetFreeObjectsRequest()
			{
				Arrival = arrival,
				Departure = departure,
				Group = groupIds,
				NumberOfPersons = numberOfPersons,
				NumberOfPets = pets,
				Actions = actions,
				Childs = childs,
				Youths = youths,
				Babies = babies,
				Adults = adults,
				Seniors = seniors,
				Arrangements = arrangements,
				ObjectID = objectId,
				ObjectIds = objectIds,
				FlexibleDays = flexibleDays,
				Accomodations = accommodations,
			    Rateplan = rateplanId,
			    Platformkey = platformkey
			});
		}

		/// <summary>
		/// Identifies the object by name rather than id, and leaves GetOwnBookings and
		/// GetGroupIfNeeded at the request's defaults.
		/// </summary>
		public Task<List<BookedPeriod>> GetBookedPeriods(string objectName, DateTime from, DateTime until, bool concatPeriods,
			bool isIcal, bool onlyBlocked)
		{
			return _dispatcher.DispatchWithResultAsync(new GetBookedPeriodsRequest()
			{
				From = from,
				Until = until,
				ObjectName = objectName,
				ConcatPeriods = concatPeriods,
				IsIcal = isIcal,
				OnlyBlocked = onlyBlocked
			});
		}

		/// <summary>
		/// The single objectId is wrapped in a one-element array because the request takes a list
		/// of ids, e.g. 42 is sent as ObjectIds holding just 42.
		/// </summary>
		public Task<List<BookedPeriod>> GetBookedPeriods(int objectId, DateTime from, DateTime until, bool concatPeriods,
			bool getOwnBookings, bool isIcal, bool onlyBlocked, bool getGroupIfNeeded)
		{
			return _dispatcher.DispatchWithResultAsync(new GetBookedPeriodsRequest()
			{
				From = from,
				Until = until,
				ObjectIds = new[] { objectId },
				ConcatPeriods = concatPeriods,
				GetOwnBookings = getOwnBookings,
				IsIcal = isIcal,
				OnlyBlocked = onlyBlocked,
				GetGroupIfNeeded = getGroupIfNeeded
			});
		}

		/// <summary>
		/// Sets only the window; ObjectIds, ObjectName and every flag keep the request's default
		/// values.
		/// </summary>
		public Task<List<BookedPeriod>> GetAllBookedPeriods(DateTime from, DateTime until)
		{
			return _dispatcher.DispatchWithResultAsync(new GetBookedPeriodsRequest()
			{
				From = from,
				Until = until
			});
		}

		/// <summary>
		/// Synchronous counterpart taking several ids; it returns only once the dispatcher has
		/// produced the list. It does not set OnlyBlocked or GetGroupIfNeeded.
		/// </summary>
		public List<BookedPeriod> GetBookedPeriodsSynced(int[] objectId, DateTime from, DateTime until,
			bool concatPeriods, bool getOwnBookings, bool isIcal)
		{
			return _dispatcher.DispatchWithResult(new GetBookedPeriodsRequest()
			{
				From = from,
				Until = until,
				ObjectIds = objectId,
				ConcatPeriods = concatPeriods,
				GetOwnBookings = getOwnBookings,
				IsIcal = isIcal
			});
		}

		public Task<List<PriceDefinition>> GetPriceDefinitions(DateTime from, DateTime until, int? objectId)
		{
			return _dispatcher.DispatchWithResultAsync(new GetPriceDefinitionRequest()
			{
				From = from,
				Until = until,
				ObjectId = objectId,
			});
		}

		/// <summary>
		/// No date range is sent; the request carries only group, object, persons, pets and
		/// arrangement filters.
		/// </summary>
		public Task<List<DateTime>> GetBookableMonths(List<int> groupIds, int? persons, int? numberOfPets, int[] arrangements, int[] objectIds)
		{
			return _dispatcher.DispatchWithResultAsync(new GetBookableMonthsRequest()
			{
				GroupIds = groupIds,
				ObjectIds = objectIds,
				Persons = persons,
				NumberOfPets = numberOfPets,
				Arrangements = arrangements
			});
		}

		public Task<List<PossibleStay>> GetPossibleStays(int[] actions, int[] arrangements, ArrivalDays? arrivaldays, DateTime? from, int[] groupIds, int? maxLengthOfStay, int? minLenghtOfStay, int[] objectIds, DateTime? until, List<AccomodationToBook> accommodations, string platformkey)
		{
			return _dispatcher.DispatchWithResultAsync(new GetPossibleStaysRequest()
			{
				Actions = actions,
				Arrangements = arrangements,
				ArrivalDays = arrivaldays,
				From = from,
				GroupIds = groupIds,
				MaxLenghtOfStay = maxLengthOfStay,
				MinLenghtOfStay = minLenghtOfStay,
				ObjectIds = objectIds,
				Until = until,
				Accomodations = accommodations,
				PlatformKey = platformkey
			});
		}

		/// <summary>
		/// objectId is sent as Accommodation and groupIds as GroupId.
		/// </summary>
		public Task<List<DateTime>> GetPossibleDepartures(DateTime from, int? objectId, List<int> groupIds, int? numberOfPersons, int? numberOfPets, int[] arrangements, List<int> objectIds)
		{
			return _dispatcher.DispatchWithResultAsync(new GetPossibleDeparturesRequest()
			{
				From = from,
				Accommodation = objectId,
				ObjectIds = objectIds,
				GroupId = groupIds,
				Persons = numberOfPersons,
				NumberOfPets = numberOfPets,
				Arrangements = arrangements
			});
		}

		/// <summary>
		/// priceId is passed through as PriceId alongside the object and group filters.
		/// </summary>
		public Task<List<DateTime>> GetPossibleArrivals(DateTime from, DateTime until, int? priceId, int? objectId, List<int> groupIds, int? numberOfPersons, int? numberOfPets, int[] arrangements, List<int> objectIds)
		{
			return _dispatcher.DispatchWithResultAsync(new GetPossibleArrivalsRequest()
			{
				From = from,
				Until = until,
				PriceId = priceId,
				ObjectId = objectId,
				ObjectIds = objectIds,
				GroupId = groupIds,
				Persons = numberOfPersons,
				NumberOfPets = numberOfPets,
				Arrangements = arrangements
			});
		}

		public override void Dispose()
		{
			_dispatcher?.Dispose();	
		}

		/// <summary>
		/// Both bounds are cut to midnight with .Date, so an until of 18:00 on some day is sent as
		/// that day at 00:00. changedSince keeps its time of day.
		/// </summary>
		public Task<List<Availability>> GetAvailability(DateTime from, DateTime until, int group,
			DateTime? changedSince)
		{
			return _dispatcher.DispatchWithResultAsync(new GetAvailabilityRequest()
			{
				From = from.Date,
				Until = until.Date,
				GroupId = group,
				ChangedSince = changedSince
			});
		}

		/// <summary>
		/// Applies the same truncation as GetAvailability; group is null when omitted.
		/// </summary>
		public List<AccommodatieBlokkering> GetBlockedPeriods(DateTime from, DateTime until, int? group = null)
		{
			return _dispatcher.DispatchWithResult(new GetBlockedPeriodsRequest()
			{
				From = from.Date,
				Until = until.Date,
				GroupId = group
			});
		}

		/// <summary>
		/// Unlike the blocked-period query, from and until are not truncated here, so their time of
		/// day reaches the request along with withTime. id may be null.
		/// </summary>
		public Task<int> UpdateBlockedPeriod(Interfaces.Models.CrudAction crudAction, int? id, int accommodationId, DateTime from, DateTime until, bool withTime,
			string reason, string createdBy)
		{
			return _dispatcher.DispatchWithResultAsync(new UpdateBlockedPeriodRequest
			()
			{
				CrudAction = crudAction,
				Id = id,
				AccommodationId = accommodationId,
				From = from,
				Until = until,
				WithTime = withTime,
				Reason = reason,
				CreatedBy = createdBy
			});
		}
	}
}
