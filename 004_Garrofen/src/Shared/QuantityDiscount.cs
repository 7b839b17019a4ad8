/*
 * Plain data pairing a DiscountType and DiscountAmountType with an integer Amount and decimal
 * Discount.
 */
namespace Garrofen.Shared;

public class QuantityDiscount
{
    public DiscountType DiscountType { get; set; }
    public DiscountAmountType DiscountAmountType { get; set; }
    public int Amount { get; set; }
    public decimal Discount { get; set; }
}
