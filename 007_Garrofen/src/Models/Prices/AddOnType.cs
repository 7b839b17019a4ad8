/*
 * Surcharge kind, paired with PriceAddOn.AddOnAmount: Invalid 0, Percentage or Fixed.
 */
namespace Garrofen.Models.Prices
{
	public enum AddOnType
	{
		Invalid,
		Percentage,
		Fixed
	}
}
