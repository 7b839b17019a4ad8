/*
 * Sets a System.Drawing Color on a reservation for a user. The Color is nullable, so null is a
 * valid value.
 */
using Garrofen.Messaging.Interfaces;
using System.Drawing;

namespace Garrofen.Business
{
    public class SetReservationColorRequest : IRequest
    {
        public int ReservationId { get; set; }
        public Color? Color { get; set; }
        public int UserId { get; set; }
    }
}
