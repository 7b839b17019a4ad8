using System;
using System.Linq;
namespace Garrofen.Data.Models
{
	/// <summary>
	/// Enum with the type of object with extra info the tour operator defined for adding an or removing accommodation
	/// </summary>
	public enum TourOperatorActionType
	{
		/// <summary>
		/// no specific action type
		/// </summary>
		None,
		/// <summary>
		/// The action to take removes an accommodation from the reservation
		/// </summary>
		RemoveFromReservation,
		/// <summary>
		/// The action to take adds an accommodation to a reservation
		/// </summary>
		AddToReservation,
		/// <summary>
		/// The action to take adds an accommodation to the reservation and removes all other accommodations
		/// </summary>
		AddToReservationAndRemoveAllOther,
	}
}
