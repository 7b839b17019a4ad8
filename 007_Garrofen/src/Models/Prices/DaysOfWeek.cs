using System;

namespace Garrofen.Models.Prices
{
	/// <summary>
	/// Flags: days combine by bit, so Monday|Friday is 17 and All is 127.
	/// </summary>
	[Flags]
	public enum DaysOfWeek
	{
		/// <summary>
		/// A priceDefinition without any DayOfWeek is useful for collecting uncommon prices that are reserved by the enduser or in case of special arrivalDates.
		/// </summary>
		none = 0,
		Monday = 1,
		Tuesday = 2,
		Wednesday = 4,
		Thursday = 8,
		Friday = 16,
		Saturday = 32,
		Sunday = 64,
		All=Monday|Tuesday|Wednesday|Thursday|Friday|Saturday|Sunday,
	}
}
