/*
 * Request pairing a license plate with a barrier value, typed through IRespondWith to a bool
 * result.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class AvutacValidateLicensePlateRequest : IRespondWith<bool>
    {

        public string license_plate { get; set; }
        public string barrier { get; set; }
    }
}
