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
		/// As 012's arrangement screens write them: Geen and PerWeek (discount on the rent, no
		/// prices of its own), PerPerson (prices per person), PerAdultChild (fixed total price).
		/// </summary>
		Geen = Discount,
		PerWeek = Discount,
		PerPerson = FixedPrice,
		PerAdultChild = FixedTotalPrice,
		/// <summary>
		/// Other names, as 030's ArrangementBeheerController writes them: a new arrangement starts as
		/// Onderverhuur (the default 0), and PackageDeal is the fixed total price that includes the
		/// accommodation.
		/// </summary>
		Onderverhuur = Discount,
		PackageDeal = FixedTotalPrice,
	}
}
