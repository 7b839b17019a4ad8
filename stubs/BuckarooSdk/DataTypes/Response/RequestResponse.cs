// Stand-in for the Buckaroo .NET SDK (not served here): only the members this project calls.
using System.Collections.Generic;

namespace BuckarooSdk.DataTypes.Response
{
    /// <summary>The answer to a transaction request.</summary>
    public class RequestResponse
    {
        public string Key { get; set; }
        public TransactionResponseStatus Status { get; set; }
        public RequiredAction RequiredAction { get; set; }
        public List<ResponseService> Services { get; set; }
        public RequestErrors RequestErrors { get; set; }
        public decimal? AmountDebit { get; set; }
        public decimal? AmountCredit { get; set; }
        public string Currency { get; set; }
        public string Invoice { get; set; }
    }
}
