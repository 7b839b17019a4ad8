namespace Garrofen.Data.Models
{
	/// <summary>
	/// Status van de berekening.
	/// </summary>
	public enum Status
	{
		/// <summary>
		/// Standaard
		/// </summary>
		Normaal,
		/// <summary>
		/// Loopt een jaar door.
		/// </summary>
		GeenPrijsVoorJaar,
		/// <summary>
		/// Deze specifieke period heeft geen bestaand pricing.
		/// </summary>
		GeenPrijsVoorPeriode,
		/// <summary>
		/// Kan geen correcte periode tot stand brengen met deze aankomstdag.
		/// </summary>
		GeenAankomstdag,
		/// <summary>
		/// Not yet calculated, and no price found, as 030's reservation controller sets them.
		/// </summary>
		Unknown,
		UnknownPrice,
		/// <summary>
		/// Fields missing for a price, and a composite line already priced, as 012's reservation editor tests them.
		/// </summary>
		VeldenOntbrekend,
		SamengesteldVerwerkt,
	}
}
