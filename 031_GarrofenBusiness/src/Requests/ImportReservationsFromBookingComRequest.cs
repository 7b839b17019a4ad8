/*
 * Message with no response type, carrying raw Xml text and nothing else.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class ImportReservationsFromBookingComRequest : IRequest
    {
        public string Xml { get; set; }
        public ImportReservationsFromBookingComRequest()
        {
        }
    }
}
