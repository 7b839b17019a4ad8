/*
 * Request typed to a List of ReservationBaseInfo, carrying an email, an OpenId and a platform key.
 */
using System.Collections.Generic;
using Garrofen.Messaging.Interfaces;
using Garrofen.Online.Models;

namespace Garrofen.Business.Requests
{
    public class GetReservationsForOnlineCheckin : IRespondWith<List<ReservationBaseInfo>>
    {
        public string Email { get; set; }
        public string OpenId { get; set; }
        public string PlatformKey { get; set; }
    }
}
