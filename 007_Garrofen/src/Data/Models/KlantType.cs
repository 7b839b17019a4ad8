namespace Garrofen.Data.Models
{
	/// <summary>
	/// Soort klant gevoerd.
	/// </summary>
	public enum KlantType
	{
		/// <summary>
		/// Klant.
		/// </summary>
		Klant,
		/// <summary>
		/// Eigenaar.
		/// </summary>
		Eigenaar
	}
}
