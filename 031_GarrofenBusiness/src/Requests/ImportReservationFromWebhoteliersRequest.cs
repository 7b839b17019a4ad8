/*
 * Message with no response type, carrying a Reservation from WebhotelierClasses together with raw
 * Xml text; both start null.
 */
using Garrofen.Messaging.Interfaces;
using WebhotelierClasses;

namespace Garrofen.Business.Requests
{
    public class ImportReservationFromWebhoteliersRequest : IRequest
    {
        public Reservation Reservation { get; set; }
        public string Xml { get; set; }

        public ImportReservationFromWebhoteliersRequest()
        {
        }
    }
}
