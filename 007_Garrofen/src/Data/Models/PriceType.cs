namespace Garrofen.Data.Models
{
	/// <summary>
	/// Hoe om te gaan met de prijs bij toepassing van de actie.
	/// </summary>
	public enum PriceType
	{
		/// <summary>
		/// Kortingspercentage instellen en toevoegen aan huurregel.
		/// </summary>
		Discount,
		/// <summary>
		/// Prijs instellen per dag / per persoon per dag.
		/// </summary>
		FixedPrice,
		/// <summary>
		/// Vaste huur instellen.
		/// </summary>
		FixedTotalPrice,
		/// <summary>
		/// Arrangement price kinds 030's reservation controller tests (no stored number).
		/// </summary>
		Normal,
		Arrangement,
		ArrangementAccom,
		AllInclusiveArrangement,
		Dynamic,
		inclusief,
		optie,
		/// <summary>
		/// As 032's UpdateBookingPriceTable names the arrangements priced as a discount on the room
		/// stay (the rent line), which need no booking-table prices of their own.
		/// </summary>
		RoomStay = Discount,
		/// <summary>
		/// As 032's ArrangementsHandler names the same overnight (room-stay) arrangements, which keep their own booking window.
		/// </summary>
		OverNacht = Discount,
		/// <summary>
		/// Dutch name of FixedPrice, as 032's UpdateArrangementToGarrofenPlatformHandler writes it.
		/// </summary>
		Vaste_prijs = FixedPrice
	}
}
