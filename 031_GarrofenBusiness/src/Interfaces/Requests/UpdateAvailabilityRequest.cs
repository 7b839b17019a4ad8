/*
 * Availability update request; accommodation, arrival and departure are all nullable, so any of
 * them may be left unset.
 */
using Garrofen.Messaging.Interfaces;

using System;


namespace Garrofen.Business.Interfaces.Requests
{
    public class UpdateAvailabilityRequest : IRequest
    {
        public int? Accommdation { get; set; }
        public DateTime? Arrival { get; set; }
        public DateTime? Departure { get; set; }
    }
}
