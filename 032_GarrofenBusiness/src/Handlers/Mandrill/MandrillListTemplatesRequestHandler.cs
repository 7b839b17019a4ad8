/*
 * Answers a request for template names by passing it straight to the injected helper; the request
 * object itself is never read.
 */
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Requests.Mandrill;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Handlers.Mandrill
{
    public class MandrillListTemplatesRequestHandler : IHandleAsync<MandrillListTemplatesRequest, List<string>>
    {
        private readonly IMandrillHelper _mandrillHelper;

        public MandrillListTemplatesRequestHandler(IMandrillHelper mandrillHelper)
        {
            _mandrillHelper = mandrillHelper;
        }

        /// <summary>
        /// The caller gets the helper's own task back, not a wrapper, so its result and faults pass
        /// through unchanged.
        /// </summary>
        public Task<List<string>> Handle(MandrillListTemplatesRequest message)
        {
            return _mandrillHelper.ListTemplates();
        }
    }
}
