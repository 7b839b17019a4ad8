/*
 * Kinds of linen and child-equipment cost, with None first as 0.
 */
namespace Garrofen.Data.Models
{
	public enum KostenSoortTD
	{
		None,
		Bedlinnen,
		Keukenlinnen,
		Handdoekensets,
		Kinderbed,
		Kinderbox,
		Kinderstoel
	}
}
