/*
 * Request typed to one Document, selected by a string DocumentIdentifier.
 */
using Garrofen.Business.Interfaces.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class GetDocumentRequest : IRespondWith<Document>
    {
        public string DocumentIdentifier { get; set; }
    }
}
