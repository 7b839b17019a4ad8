/*
 * Flat search result row for a reservation: guest name parts and country beside the reservation
 * number and room name, all as strings.
 */
using ServiceStack.DataAnnotations;


namespace Garrofen.Business.Interfaces.Models
{
    public class FindReservationResult
    {
        public string GuestFirstName { get; set; }
        public string GuestTitle { get; set; }
        public string GuestLastName { get; set; }
        public string GuestCountry { get; set; }
        public string ReservationNumber { get; set; }
        public string Roomname { get; set; }
    }
}
