/*
 * Moves a reservation from one accommodation id to another for a user, with no declared result
 * type.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business
{
    public class MoveReservationToRequest : IRequest
    {
        public int ReservationId { get; set; }
        public int FromAccommodationId { get; set; }
        public int ToAccommodationId { get; set; }
        public int UserId { get; set; }
    }
}
