// Stand-in for the Mandrill.net client (not served here): only the members this project calls.
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Mandrill.Model
{
    [JsonConverter(typeof(StringEnumConverter), true)]
    public enum MandrillMailAddressType { To, Cc, Bcc }
}
