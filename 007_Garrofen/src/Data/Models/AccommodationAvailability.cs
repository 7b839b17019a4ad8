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
		OnRequest,
		/// <summary>
		/// Other names, as 032's placeholder and cleaning-list helpers write them where 030's
		/// AccommodatiePlaceholder reads NotAvailableForSronline (the blocking calendar, read by
		/// header colour) and OnRequest.
		/// </summary>
		BoekingOnmogelijkBlokkeerkalender = NotAvailableForSronline,
		ToondatumEnVolgendeDatumAlsBlok = OnRequest,
		ForRentYearly = OnRequest
	}
}
