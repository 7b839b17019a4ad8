// Stand-in for the Buckaroo .NET SDK (not served here): only the members this project calls.
using BuckarooSdk.Transaction;

namespace BuckarooSdk
{
    public class SdkClient
    {
        /// <summary>baseUrl replaces the Buckaroo checkout address (live or test) when given.</summary>
        public SdkClient(string baseUrl = null) { BaseUrl = baseUrl; }
        public string BaseUrl { get; }
        public SdkRequest CreateRequest() => new SdkRequest(BaseUrl);
    }
}
