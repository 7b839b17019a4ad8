namespace Garrofen.Data.Models
{
	/// <summary>
	/// Of accommodation is available
	/// </summary>
	public enum AccommodationAvailability
	{
		/// <summary>
		/// None means availability is not known.
		/// </summary>
		None,
		Available,
		NotAvailable,
		NotAvailableForSronline,
		OnRequest
	}
}
