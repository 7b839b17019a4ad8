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
		FixedTotalPrice
	}
}
