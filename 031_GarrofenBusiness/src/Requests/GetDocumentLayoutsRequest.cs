/*
 * Request with no fields, typed to a DocumentLayouts result.
 */
using Garrofen.Business.Interfaces.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class GetDocumentLayoutsRequest : IRespondWith<DocumentLayouts>
    {
    }
}
