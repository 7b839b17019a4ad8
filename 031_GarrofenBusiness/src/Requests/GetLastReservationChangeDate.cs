/*
 * Request typed to a nullable DateTime, carrying an email, an OpenId and a platform key.
 */
using System;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class GetLastReservationChangeDate : IRespondWith<DateTime?>
    {
        public string Email { get; set; }
        public string OpenId { get; set; }
        public string PlatformKey { get; set; }
    }
}
