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
	}
}
