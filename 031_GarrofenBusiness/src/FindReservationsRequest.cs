/*
 * Searches reservations for one customer. CustomerId is a required int, and the internal and
 * external reservation numbers are optional. The explicit constructor does nothing beyond the
 * default.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;

namespace Garrofen.Business
{
    public class FindReservationsRequest : IRespondWith<List<Reservering>>
    {
        public FindReservationsRequest()
        {
        }

        public int CustomerId { get; set; }

        public int? ReservationNumber { get; set; }

        public string ExternalReservationNumber { get; set; }
    }
}
