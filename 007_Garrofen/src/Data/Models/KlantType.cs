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
		Eigenaar,
		/// <summary>
		/// Gast: the same value as Klant (012 lists guests with Klant where 032 uses Gast for the same list).
		/// </summary>
		Gast = Klant,
		/// <summary>
		/// Internal customer (own use), as 030's reservation list tells it apart.
		/// </summary>
		Intern = 2,
		/// <summary>
		/// Business customer, as 012's planning board tells it apart.
		/// </summary>
		Bedrijf = 3
	}
}
