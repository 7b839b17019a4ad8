// Stand-in for the Mandrill.net client (not served here): only the members this project calls.
using System.Collections.Generic;
using System.Threading.Tasks;
using Mandrill.Model;
using Newtonsoft.Json.Linq;

namespace Mandrill
{
    public class MandrillMessagesApi
    {
        private readonly MandrillApi _api;
        internal MandrillMessagesApi(MandrillApi api) { _api = api; }

        /// <summary>Sends the message through the named template; one result per recipient.</summary>
        public Task<IList<MandrillSendMessageResponse>> SendTemplateAsync(MandrillMessage message, string templateName, IList<MandrillTemplateContent> templateContent = null) =>
            _api.PostAsync<IList<MandrillSendMessageResponse>>("messages/send-template", new JObject
            {
                ["template_name"] = templateName,
                ["template_content"] = JToken.FromObject(templateContent ?? new List<MandrillTemplateContent>()),
                ["message"] = JToken.FromObject(message)
            });
    }
}
