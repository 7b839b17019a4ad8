namespace Garrofen.Data.Models
{
	/// <summary>
	/// Omschijven waarover de bepaling gaat voor de actie.
	/// </summary>
	public enum StaffelKortingSoort
	{
		/// <summary>
		/// Bepaling gaat per dag.
		/// Kleiner, of groter dan X dagen geboekt.
		/// </summary>
		Dag,
		/// <summary>
		/// Bepaling gaat per persoon.
		/// Kleiner, of groter dan X personen geboekt.
		/// </summary>
		Persoon,
		/// <summary>
		/// Bepaling gaat per percentage.
		/// Het percentage te berekenen / toe te kennen van een object einde boekstuk.
		/// </summary>
		Percentage,
		/// <summary>
		/// These values continue the numbering of the ones above, so keep the order.
		/// </summary>
		Bedrag,
		BedragPerPersoon,
		BedragPerDag,
		BedragPerPersoonPerDag,
		PercentagePerDag,
		/// <summary>
		/// PerDag is 012's "Bedrag per dag"; per week and per weekend tiers come after the stored
		/// values.
		/// </summary>
		PerDag = BedragPerDag,
		ProcentKorting = Percentage,
		BedragKorting = Bedrag,
		PerPersoon = BedragPerPersoon,
		PerPersoonPerDag = BedragPerPersoonPerDag,
		PercentageKortingPerDag = PercentagePerDag,
		PerWeek = 8,
		PerWeekend = 9,
	}
}
