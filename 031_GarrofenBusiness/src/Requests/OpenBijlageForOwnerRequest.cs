/*
 * Request typed to a string, pairing an OpenId with an attachment id string.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class OpenBijlageForOwnerRequest : IRespondWith<string>

    {
        public string OpenId { get; set; }
        public string AttachmentId { get; set; }
    }
}
