// Stand-in for the Buckaroo .NET SDK (not served here): only the members this project calls.
using Newtonsoft.Json;

namespace BuckarooSdk.DataTypes.RequestBases
{
    /// <summary>The fields every transaction request carries (null ones are left out).</summary>
    public class TransactionBase
    {
        public string Currency { get; set; }
        public decimal? AmountDebit { get; set; }
        public decimal? AmountCredit { get; set; }
        public string Invoice { get; set; }
        public string Description { get; set; }
        public string OriginalTransactionKey { get; set; }
        public string ServicesSelectableByClient { get; set; }
        [JsonProperty("ReturnURL")] public string ReturnUrl { get; set; }
        [JsonProperty("PushURL")] public string PushUrl { get; set; }
        [JsonProperty("PushURLFailure")] public string PushUrlFailure { get; set; }
        public ContinueOnIncomplete? ContinueOnIncomplete { get; set; }
    }
}
