/*
 * Identity document kinds with fixed numbers, so Rijbewijs stays 3 after Overig.
 */
namespace Garrofen.Data.Models
{
	public enum IdKaartType
	{
		IDKaart = 0,
		Paspoort = 1,
		Overig = 2,
		Rijbewijs = 3,
		Verblijfsvergunning = 4
	}
}
