/*
 * One entry of Sale.salesLines. Its amounts are decimal, so sums keep cents exact.
 */
namespace Garrofen.Lightspeed
{
    public class SalesLine
    {
        public string name { get; set; }
        public decimal totalNetAmountWithTax { get; set; }
        public int quantity { get; set; }
        public AccountingGroup accountingGroup { get; set; }
    }
}
