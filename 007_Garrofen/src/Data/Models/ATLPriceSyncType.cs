namespace Garrofen.Data.Models
{
	/// <summary>
	/// Prices syncronistation type
	/// </summary>
	public enum ATLPriceSyncType
	{
		/// <summary>
		/// None means prices are not synced.
		/// </summary>
		None,
		PerNight,
		PerPeriod,
		PerPeriodCalculated
	}
}
