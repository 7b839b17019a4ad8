using System.Collections.Generic;

namespace Garrofen.Lightspeed
{
    /// <summary>
    /// One sale of the Lightspeed day's financials: the account it was booked on, its lines and
    /// its payments, named as in the JSON.
    /// </summary>
    public class Sale
    {
        public string accountReference { get; set; }
        public List<SalesLine> salesLines { get; set; } = new List<SalesLine>();
        public List<SalePayment> payments { get; set; } = new List<SalePayment>();
    }
}
