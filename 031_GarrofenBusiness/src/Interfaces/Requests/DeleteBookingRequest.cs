/*
 * Identifies a booking by string id; it implements IRequest instead of IRespondWith.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class DeleteBookingRequest : IRequest
    {
        public string BookingId { get; set; }
    };
}
