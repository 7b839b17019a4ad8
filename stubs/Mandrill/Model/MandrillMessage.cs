// Stand-in for the Mandrill.net client (not served here): only the members this project calls.
using System.Collections.Generic;
using Newtonsoft.Json;

namespace Mandrill.Model
{
    public class MandrillMessage
    {
        [JsonProperty("subject")] public string Subject { get; set; }
        [JsonProperty("from_email")] public string FromEmail { get; set; }
        [JsonProperty("from_name")] public string FromName { get; set; }
        [JsonProperty("to")] public List<MandrillMailAddress> To { get; set; } = new List<MandrillMailAddress>();
        [JsonProperty("merge_language", NullValueHandling = NullValueHandling.Ignore)] public MandrillMessageMergeLanguage? MergeLanguage { get; set; }
        [JsonProperty("global_merge_vars")] public List<MandrillMergeVar> GlobalMergeVars { get; set; } = new List<MandrillMergeVar>();
        [JsonProperty("attachments")] public List<MandrillAttachment> Attachments { get; set; } = new List<MandrillAttachment>();

        public void AddTo(string email, string name = null, MandrillMailAddressType type = MandrillMailAddressType.To) =>
            To.Add(new MandrillMailAddress { Email = email, Name = name, Type = type });

        /// <summary>Adds one global merge var holding the whole object (for templates that read its fields).</summary>
        public void AddGlobalMergeVars(string name, object content) => GlobalMergeVars.Add(new MandrillMergeVar { Name = name, Content = content });
    }
}
