/*
 * Handles a render request by forwarding its template slug and placeholder to the helper and
 * returning the helper's string task unchanged.
 */
using System.Threading.Tasks;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Requests.Mandrill;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Handlers.Mandrill
{
    public class MandrillRenderTemplateRequestHandler : IHandleAsync<MandrillRenderTemplateRequest, string>
    {
        private readonly IMandrillHelper _mandrillHelper;

        public MandrillRenderTemplateRequestHandler(IMandrillHelper mandrillHelper)
        {
            _mandrillHelper = mandrillHelper;
        }

        public Task<string> Handle(MandrillRenderTemplateRequest message)
        {
            // No checks on the slug or placeholder happen here; empty or null values reach the
            // helper as they are.
            return _mandrillHelper.RenderTemplate(message.TemplateSlug, message.Placeholder);
        }
    }
}
