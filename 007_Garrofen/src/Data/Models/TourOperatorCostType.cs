using System;
using System.Linq;
namespace Garrofen.Data.Models
{
	/// <summary>
	/// Enum with the type of object the tour operator can add to the accommodation/cost
	/// </summary>
	public enum TourOperatorCostType
	{
		/// <summary>
		/// no specific action type
		/// </summary>
		None,
		/// <summary>
		/// The action to take removes a cost accommodation from the reservation
		/// </summary>
		RemoveFromReservation,
		/// <summary>
		/// The action to take adds a cost to the reservation
		/// </summary>
		AddOnTopOfRent,
		/// <summary>
		/// The action to take adds an accommodation to the reservation and removes all other accommodations
		/// </summary>
		AddAndSubstractFromRent,
	}
}
