/*
 * Message with no response type, carrying a JSON string as its only field.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class ImportReservationsFromTorRequest : IRequest
    {
        public string JsonString { get; set; }
        public ImportReservationsFromTorRequest()
        {
        }
    }
}
