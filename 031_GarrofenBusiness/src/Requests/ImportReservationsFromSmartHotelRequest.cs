/*
 * Message with no response type, carrying raw Xml and a Reservation typed only as object, which
 * readers must cast to use.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class ImportReservationsFromSmartHotelRequest : IRequest
    {
        public string Xml { get; set; }
        public object Reservation { get; set; }

        public ImportReservationsFromSmartHotelRequest()
        {
        }
    }
}
