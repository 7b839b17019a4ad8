/*
 * Passes one BookingId string; TicketResponse is the declared result type.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetTicketsRequest : IRespondWith<TicketResponse>
    {
        public string BookingId { get; set; }
    }
}
