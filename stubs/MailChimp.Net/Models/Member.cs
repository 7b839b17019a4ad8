// Stand-in for MailChimp.Net (not served here): only the members this project calls.
using System.Collections.Generic;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace MailChimp.Net.Models
{
    /// <summary>An address on a list (audience), with its merge fields (FNAME, LNAME...).</summary>
    public class Member
    {
        [JsonProperty("email_address")] public string EmailAddress { get; set; }
        [JsonProperty("status_if_new"), JsonConverter(typeof(StringEnumConverter), true)] public Status StatusIfNew { get; set; }
        [JsonProperty("merge_fields")] public Dictionary<string, object> MergeFields { get; set; } = new Dictionary<string, object>();
    }
}
