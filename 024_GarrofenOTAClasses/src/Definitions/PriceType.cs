/*
 * Ways a price is charged, from a fixed amount per reservation to per guest type, per day or per X
 * days.
 */
using System.Runtime.Serialization;

namespace Garrofen.OTA.Classes.Definitions
{
	[DataContract]
	public enum PriceType
	{
		/// <summary>
		/// Each member has an explicit number, so reordering the members does not change any value.
		/// </summary>
		Manual = 0,
		PerReservation = 1,
		PerAccommodation = 2,
		PerPerson = 3,
		PerDay = 4,
		PerPersonPerDay = 5,
		PercentageOfRent = 6,
		PerAdult = 7,
		PerChild = 8,
		PerBaby = 9,
		PerAdultPerDay = 10,
		PerChildPerDay = 11,
		PerBabyPerDay = 12,
		PerSenior = 13,
		PerSeniorPerDay = 14,
		PerPet = 15,
		PerPetPerDay = 16,
		PerObject = 17,
		PerAccommodationPerDay = 18,
		PerXDays = 19,
		PerPesonPerXDays = 20,
		PerAdultPerXDays = 21,
		PerChildPerXDays = 22,
		PerBabyPerXDays = 23,
		PerSeniorPerXDays = 24,
		PerPetPerXDays = 25,
		PerAccommodationPerXDays = 26
	}
}
