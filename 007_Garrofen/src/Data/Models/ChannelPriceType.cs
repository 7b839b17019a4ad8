namespace Garrofen.Data.Models
{
	/// <summary>
	/// Prices syncronistation type
	/// </summary>
	public enum ChannelPriceType
	{
		/// <summary>
		/// None means prices are not synced.
		/// </summary>
		None,
		PerNight,
		PerPeriod,
		/// <summary>
		/// Other name of None, as 032's SendPricesHelper writes it: no price is sent.
		/// </summary>
		NotAvailable = None,
	}
}
