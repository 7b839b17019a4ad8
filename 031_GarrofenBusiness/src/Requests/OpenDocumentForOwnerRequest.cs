/*
 * Request typed to a string, pairing an OpenId with an integer document id.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class OpenDocumentForOwnerRequest : IRespondWith<string>

    {
        public string OpenId { get; set; }
        public int DocumentId { get; set; }
    }
}
