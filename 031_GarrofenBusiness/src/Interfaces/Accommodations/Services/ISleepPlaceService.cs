/*
 * Declares five queries that each return an int maximum for one guest category, worked out from a
 * set of SleepPlace records. Every method takes the same nullable counts for all five categories,
 * not only its own, so an implementation can weigh the other groups' counts.
 */
using Garrofen.Data.Models;
using System.Collections.Generic;

namespace Garrofen.Business.Interfaces.Accommodations.Services
{
    public interface ISleepPlaceService
    {
        int GetMaxNumberOfAdults(IEnumerable<SleepPlace> sleepPlaces, int? adults, int? babies, int? children, int? youths, int? seniors);
        int GetMaxNumberOfYouths(IEnumerable<SleepPlace> sleepPlaces, int? adults, int? babies, int? children, int? youths, int? seniors);
        int GetMaxNumberOfBabies(IEnumerable<SleepPlace> sleepPlaces, int? adults, int? babies, int? children, int? youths, int? seniors);
        int GetMaxNumberOfChildren(IEnumerable<SleepPlace> sleepPlaces, int? adults, int? babies, int? children, int? youths, int? seniors);
        int GetMaxNumberOfSeniors(IEnumerable<SleepPlace> sleepPlaces, int? adults, int? babies, int? children, int? youths, int? seniors);
    }
}
