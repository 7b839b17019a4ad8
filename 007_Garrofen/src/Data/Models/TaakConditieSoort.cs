/*
 * How a task condition compares: equal, unequal, one of, or not one of.
 */
namespace Garrofen.Data.Models
{
	public enum TaakConditieSoort
	{
		IsGelijkAan,
		IsOngelijkAan,
		IsEenVan,
		IsNietEenVan
	}
}
