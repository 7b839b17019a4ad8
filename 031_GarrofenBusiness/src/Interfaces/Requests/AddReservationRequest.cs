/*
 * Wraps one Reservering in a request whose IRespondWith type argument is also Reservering.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class AddReservationRequest : IRespondWith<Reservering>
    {
        public Reservering Reservering { get; set; }
    }
}
