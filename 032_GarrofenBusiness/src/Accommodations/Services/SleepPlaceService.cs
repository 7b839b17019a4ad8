/*
 * Estimates how many guests of one type (adults, youths, babies, children or seniors) still fit in
 * a set of sleep places once the other guest types have been placed. Each public method passes the
 * places through four private Remove steps, one for each other type, then counts the remaining
 * places suited to its own type. Each Remove step sorts the places so those usable by the fewest
 * other types come first, then drops the first n places suited to its type, keeping flexible
 * places for later steps. A null count skips its step and leaves the sequence untouched.
 */
using System.Collections.Generic;
using System.Linq;
using Garrofen.Business.Interfaces.Accommodations.Services;
using Garrofen.Data.Models;

namespace Garrofen.Business.Accommodations.Services
{
    internal class SleepPlaceService : ISleepPlaceService
    {
		/// <summary>
		/// The adults argument is not read here. Places are taken by youths, then babies, children
		/// and seniors, and this order matters because each step takes places greedily. Example:
		/// places A {adult}, B {adult, youth} and C {youth}, with one youth. RemoveYouths sorts C
		/// (score 0) before A and B (score 1) and removes C, so A and B remain and the result is 2.
		/// </summary>
		public int GetMaxNumberOfAdults(IEnumerable<SleepPlace> sleepPlaces, int? adults, int? babies, int? children, int? youths, int? seniors)
		{
            sleepPlaces = RemoveYouths(sleepPlaces, youths);
            sleepPlaces = RemoveBabies(sleepPlaces, babies);
            sleepPlaces = RemoveChildren(sleepPlaces, children);
            sleepPlaces = RemoveSeniors(sleepPlaces, seniors);

            return sleepPlaces.Where(x => x.SuitedForAdult).Count();
        }

        /// <summary>
        /// The remaining Get methods follow the same pattern, leaving their own count unused and
        /// removing the other four types in the order listed.
        /// </summary>
        public int GetMaxNumberOfYouths(IEnumerable<SleepPlace> sleepPlaces, int? adults, int? babies, int? children, int? youths, int? seniors)
        {
            sleepPlaces = RemoveAdults(sleepPlaces, adults);
            sleepPlaces = RemoveBabies(sleepPlaces, babies);
            sleepPlaces = RemoveChildren(sleepPlaces, children);
            sleepPlaces = RemoveSeniors(sleepPlaces, seniors);

            return sleepPlaces.Where(x => x.SuitedForYouth).Count();
        }

        public int GetMaxNumberOfBabies(IEnumerable<SleepPlace> sleepPlaces, int? adults, int? babies, int? children, int? youths, int? seniors)
        {
            sleepPlaces = RemoveAdults(sleepPlaces, adults);
            sleepPlaces = RemoveYouths(sleepPlaces, youths);
            sleepPlaces = RemoveChildren(sleepPlaces, children);
            sleepPlaces = RemoveSeniors(sleepPlaces, seniors);

            return sleepPlaces.Where(x => x.SuitedForBaby).Count();
        }

        public int GetMaxNumberOfChildren(IEnumerable<SleepPlace> sleepPlaces, int? adults, int? babies, int? children, int? youths, int? seniors)
        {
            sleepPlaces = RemoveAdults(sleepPlaces, adults);
            sleepPlaces = RemoveYouths(sleepPlaces, youths);
            sleepPlaces = RemoveBabies(sleepPlaces, babies);
            sleepPlaces = RemoveSeniors(sleepPlaces, seniors);

            return sleepPlaces.Where(x => x.SuitedForChild).Count();
        }

        public int GetMaxNumberOfSeniors(IEnumerable<SleepPlace> sleepPlaces, int? adults, int? babies, int? children, int? youths, int? seniors)
        {
            sleepPlaces = RemoveAdults(sleepPlaces, adults);
            sleepPlaces = RemoveYouths(sleepPlaces, youths);
            sleepPlaces = RemoveBabies(sleepPlaces, babies);
            sleepPlaces = RemoveChildren(sleepPlaces, children);

            return sleepPlaces.Where(x => x.SuitedForSenior).Count();
        }

        
        /// <summary>
        /// Takes places for the given number of adults, preferring places that suit few other
        /// types. Any non-null count, zero included, returns a new sorted list, and only null
        /// returns the input as it was.
        /// </summary>
        private static IEnumerable<SleepPlace> RemoveAdults(IEnumerable<SleepPlace> sleepPlaces, int? adults)
        {
            if (!adults.HasValue) return sleepPlaces;

			// The key counts how many non-adult types a place suits. OrderBy is stable, so tied
			// places keep their input order, and places with score 0 are used up before versatile
			// ones.
			var sleepPlacesList = sleepPlaces.OrderBy(x =>
			{
				var suitedFor = 0;

				if (x.SuitedForBaby)
					suitedFor = suitedFor + 1;
				if (x.SuitedForChild)
					suitedFor = suitedFor + 1;
				if (x.SuitedForSenior)
					suitedFor = suitedFor + 1;
				if (x.SuitedForYouth)
					suitedFor = suitedFor + 1;

				return suitedFor;
			}).ToList();

			// Holds the adult-suited places in sorted order. Because this is a separate list,
			// removing from sleepPlacesList does not shift the indexes read here.
			var suitedPlace = sleepPlacesList.ToList().Where(x => x.SuitedForAdult).ToList();
			var totalSuitedPlace = suitedPlace.Count();

			// Removes at most min(adults, suited count) places. A zero or negative count removes
			// none, and more adults than places only empties the suited set.
			for (int i = 0; i < adults && i < totalSuitedPlace; i++)
			{
				sleepPlacesList.Remove(suitedPlace.ElementAt(i));
			}

			return sleepPlacesList;
		}

		/// <summary>
		/// Same steps as RemoveAdults for youths, with the sort key counting the other four types,
		/// adult included.
		/// </summary>
		private static IEnumerable<SleepPlace> RemoveYouths(IEnumerable<SleepPlace> sleepPlaces, int? youths)
		{
			if (!youths.HasValue) return sleepPlaces;

			var sleepPlacesList = sleepPlaces.OrderBy(x =>
			{
				var suitedFor = 0;

				if (x.SuitedForBaby)
					suitedFor = suitedFor + 1;
				if (x.SuitedForChild)
					suitedFor = suitedFor + 1;
				if (x.SuitedForSenior)
					suitedFor = suitedFor + 1;
				if (x.SuitedForAdult)
					suitedFor = suitedFor + 1;

				return suitedFor;
			}).ToList();

			var suitedPlace = sleepPlacesList.ToList().Where(x => x.SuitedForYouth).ToList();
			var totalSuitedPlace = suitedPlace.Count();

			for (int i = 0; i < youths && i < totalSuitedPlace; i++)
			{
				sleepPlacesList.Remove(suitedPlace.ElementAt(i));
			}

			return sleepPlacesList;
		}

		/// <summary>
		/// RemoveBabies, RemoveChildren and RemoveSeniors repeat this pattern, each scoring places
		/// by the four flags other than its own.
		/// </summary>
		private static IEnumerable<SleepPlace> RemoveBabies(IEnumerable<SleepPlace> sleepPlaces, int? babies)
		{
			if (!babies.HasValue) return sleepPlaces;

			var sleepPlacesList = sleepPlaces.OrderBy(x =>
			{
				var suitedFor = 0;

				if (x.SuitedForYouth)
					suitedFor = suitedFor + 1;
				if (x.SuitedForChild)
					suitedFor = suitedFor + 1;
				if (x.SuitedForSenior)
					suitedFor = suitedFor + 1;
				if (x.SuitedForAdult)
					suitedFor = suitedFor + 1;

				return suitedFor;
			}).ToList();

			var suitedPlace = sleepPlacesList.ToList().Where(x => x.SuitedForBaby).ToList();
			var totalSuitedPlace = suitedPlace.Count();

			for (int i = 0; i < babies && i < totalSuitedPlace; i++)
			{
				sleepPlacesList.Remove(suitedPlace.ElementAt(i));
			}

			return sleepPlacesList;
		}

		private static IEnumerable<SleepPlace> RemoveChildren(IEnumerable<SleepPlace> sleepPlaces, int? children)
		{
			if (!children.HasValue) return sleepPlaces;

			var sleepPlacesList = sleepPlaces.OrderBy(x =>
			{
				var suitedFor = 0;

				if (x.SuitedForYouth)
					suitedFor = suitedFor + 1;
				if (x.SuitedForBaby)
					suitedFor = suitedFor + 1;
				if (x.SuitedForSenior)
					suitedFor = suitedFor + 1;
				if (x.SuitedForAdult)
					suitedFor = suitedFor + 1;

				return suitedFor;
			}).ToList();

			var suitedPlace = sleepPlacesList.ToList().Where(x => x.SuitedForChild).ToList();
			var totalSuitedPlace = suitedPlace.Count();

			for (int i = 0; i < children && i < totalSuitedPlace; i++)
			{
				sleepPlacesList.Remove(suitedPlace.ElementAt(i));
			}

			return sleepPlacesList;
		}

		private static IEnumerable<SleepPlace> RemoveSeniors(IEnumerable<SleepPlace> sleepPlaces, int? seniors)
		{
			if (!seniors.HasValue) return sleepPlaces;

			var sleepPlacesList = sleepPlaces.OrderBy(x =>
			{
				var suitedFor = 0;

				if (x.SuitedForYouth)
					suitedFor = suitedFor + 1;
				if (x.SuitedForBaby)
					suitedFor = suitedFor + 1;
				if (x.SuitedForChild)
					suitedFor = suitedFor + 1;
				if (x.SuitedForAdult)
					suitedFor = suitedFor + 1;

				return suitedFor;
			}).ToList();

			var suitedPlace = sleepPlacesList.ToList().Where(x => x.SuitedForSenior).ToList();
			var totalSuitedPlace = suitedPlace.Count();

			for (int i = 0; i < seniors && i < totalSuitedPlace; i++)
			{
				sleepPlacesList.Remove(suitedPlace.ElementAt(i));
			}

			return sleepPlacesList;
		}
    }
}
