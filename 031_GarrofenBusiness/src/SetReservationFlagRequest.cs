/*
 * Sets a reservation's FlagId, which may be null, for a user, with no result type.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business
{
    public class SetReservationFlagRequest : IRequest
    {
        public int ReservationId { get; set; }
        public int? FlagId { get; set; }
        public int UserId { get; set; }
    }
}
