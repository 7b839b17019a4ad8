/*
 * Looks up a Reservering by nullable Id or Number; the explicit null and false initializers equal
 * the type defaults.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetReservationRequest : IRespondWith<Reservering>
    {
        public int? Id { get; set; } = null;
        public int? Number { get; set; } = null;


        public bool FullReservation { get; set; }  = false;
    }

}
