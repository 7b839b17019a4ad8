/*
 * Six comparison kinds stored as numbers 0 to 5, starting with KleinerDan.
 */
namespace Garrofen.Data.Models
{
	public enum ConditieType
	{
		KleinerDan = 0,
		GelijkAan,
		GroterDan,
		OfKleinerDan,
		OfGelijkAan,
		OfGroterDan
	}
}
