namespace Garrofen.Data.Models
{
	/// <summary>
	/// Klant.KlantType as 032's owner handlers compare it; the same stored numbers as KlantType.
	/// </summary>
	public enum EKlantType
	{
		Klant = KlantType.Klant,
		Eigenaar = KlantType.Eigenaar
	}
}
