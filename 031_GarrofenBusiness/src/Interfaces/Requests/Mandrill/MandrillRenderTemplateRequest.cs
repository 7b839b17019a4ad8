/*
 * Asks for the template named by TemplateSlug rendered with Placeholder data; the reply is a
 * string.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests.Mandrill
{
    public class MandrillRenderTemplateRequest : IRespondWith<string>
    {
        public string TemplateSlug { get; set; }
        public object Placeholder { get; set; }
    }
}
