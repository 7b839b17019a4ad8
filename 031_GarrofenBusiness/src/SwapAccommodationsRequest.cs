/*
 * Names two reservations, two accommodation ids and the acting user, and declares no result type.
 * Nothing here checks that the ids differ.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business
{
    public class SwapAccommodationsRequest : IRequest
    {
        public int SourceReservationId { get; set; }
        public int TargetReservationId { get; set; }
        public int SourceAccommodationId { get; set; }
        public int TargetAccommodationId { get; set; }
        public int UserId { get; set; }
    }
}
