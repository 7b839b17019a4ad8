// Stand-in for the Mandrill.net client (not served here): only the members this project calls.
using System.Collections.Generic;
using System.Threading.Tasks;
using Mandrill.Model;
using Newtonsoft.Json.Linq;

namespace Mandrill
{
    public class MandrillTemplatesApi
    {
        private readonly MandrillApi _api;
        internal MandrillTemplatesApi(MandrillApi api) { _api = api; }

        public Task<IList<MandrillTemplateInfo>> ListAsync(string label = null) =>
            _api.PostAsync<IList<MandrillTemplateInfo>>("templates/list", new JObject { ["label"] = label });

        public Task<MandrillTemplateRenderResult> RenderAsync(string templateName, IList<MandrillTemplateContent> templateContent, IList<MandrillMergeVar> mergeVars = null) =>
            _api.PostAsync<MandrillTemplateRenderResult>("templates/render", new JObject
            {
                ["template_name"] = templateName,
                ["template_content"] = JToken.FromObject(templateContent ?? new List<MandrillTemplateContent>()),
                ["merge_vars"] = JToken.FromObject(mergeVars ?? new List<MandrillMergeVar>())
            });
    }
}
