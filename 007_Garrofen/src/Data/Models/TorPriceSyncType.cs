namespace Garrofen.Data.Models
{
	/// <summary>
	/// Prices syncronistation type
	/// </summary>
	public enum TorPriceSyncType
	{
		/// <summary>
		/// None means prices are not synced.
		/// </summary>
		None,
		PerNight,
		PerConfig,
		PerSpot,
		PerConfigCalculated
	}
}
