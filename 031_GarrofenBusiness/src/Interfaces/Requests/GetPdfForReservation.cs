/*
 * Names a ReservationId and declares a System.IO.MemoryStream as the result type.
 */
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetPdfForReservation : IRespondWith<System.IO.MemoryStream>
    {
        public int ReservationId { get; set; }
    }
}
