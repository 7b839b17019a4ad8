// Stand-in for the Buckaroo .NET SDK (not served here): only the members this project calls.
using System.Collections.Generic;

namespace BuckarooSdk.DataTypes.Response
{
    /// <summary>The stored state of one transaction.</summary>
    public class TransactionStatusResponse
    {
        public string Key { get; set; }
        public string PaymentKey { get; set; }
        /// <summary>The payment method's service name, e.g. "ideal".</summary>
        public string ServiceCode { get; set; }
        public TransactionResponseStatus Status { get; set; }
        public List<ResponseService> Services { get; set; }
        public decimal AmountDebit { get; set; }
        public decimal AmountCredit { get; set; }
        public string Currency { get; set; }
    }
}
