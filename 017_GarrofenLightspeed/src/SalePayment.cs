namespace Garrofen.Lightspeed
{
    /// <summary>
    /// A payment of a sale; code IKPMS charges the room whose reservation number is in
    /// authorization.
    /// </summary>
    public class SalePayment
    {
        public string code { get; set; }
        public string description { get; set; }
        public decimal netAmountWithTax { get; set; }
        public string authorization { get; set; }
    }
}
