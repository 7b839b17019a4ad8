/*
 * Message with no response type and no fields at all.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class ImportReservationsFromIcalRequest : IRequest
    {
        public ImportReservationsFromIcalRequest()
        {
        }
    }
}
