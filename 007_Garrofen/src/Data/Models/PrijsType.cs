namespace Garrofen.Data.Models
{
	public enum PrijsType
	{
		/// <summary>
		/// Values are stored as numbers, so keep each number as it is.
		/// </summary>
		SingeStay = 0,
		Standaard = 1,
		TripleStay = 2,
		QuadStay = 3,
		ExtraPerson = 4,
		Baby = 5,
		Child = 6,
		Senior = 7
	}
}
