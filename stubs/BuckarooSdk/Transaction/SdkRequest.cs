// Stand-in for the Buckaroo .NET SDK (not served here): only the members this project calls.
using System.Globalization;
using BuckarooSdk.Configuration;

namespace BuckarooSdk.Transaction
{
    public class SdkRequest
    {
        private readonly string _baseUrl;
        internal SdkRequest(string baseUrl) { _baseUrl = baseUrl; }

        public AuthenticatedRequest Authenticate(string websiteKey, string secretKey, bool isLive, CultureInfo culture) =>
            new AuthenticatedRequest(new BuckarooConnection(websiteKey, secretKey, isLive, culture, _baseUrl));
    }
}
