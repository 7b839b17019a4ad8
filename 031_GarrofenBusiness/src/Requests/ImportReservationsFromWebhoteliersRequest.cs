/*
 * Message with no response type whose only field is raw Xml text.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class ImportReservationsFromWebhoteliersRequest : IRequest
    {
        public string Xml { get; set; }

        public ImportReservationsFromWebhoteliersRequest()
        {
        }
    }
}
