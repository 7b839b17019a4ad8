/*
 * Handles a send request by unpacking its fields into one call on the helper and passing on the
 * boolean task that call returns.
 */
using System.Threading.Tasks;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Requests.Mandrill;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Handlers.Mandrill
{
    public class MandrillSendRequestHandler : IHandleAsync<MandrillSendRequest, bool>
    {
        private readonly IMandrillHelper _mandrillHelper;

        public MandrillSendRequestHandler(IMandrillHelper mandrillHelper)
        {
            _mandrillHelper = mandrillHelper;
        }

        public Task<bool> Handle(MandrillSendRequest message)
        {
            // Arguments are positional: template, subject, placeholder, recipients, then Cc, Bcc
            // and attachments, and they must line up with the parameters of the helper's Send.
            return _mandrillHelper.Send(
                message.Template, 
                message.Subject, 
                message.Placeholder, 
                message.SendTo, 
                message.Cc, 
                message.Bcc, 
                message.Attachments);
        }
    }
}
