/*
 * Dataless IRequest whose constructor does nothing; its type alone identifies it.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class MailchimpNightlyBatchRequest : IRequest
    {
        public MailchimpNightlyBatchRequest()
        {

        }
    }
}
