/*
 * Request typed to an IEnumerable of ExtraKosten for a Reservation object, with an
 * accommodations-only flag that defaults to false.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.OTA.Classes.Definitions;
using System.Collections.Generic;

namespace Garrofen.Business.Requests
{
    public class GetAvailableExtraCostsRequest : IRespondWith<IEnumerable<ExtraKosten>>
    {
        public Reservation Reservation { get; set; }
        public bool OnlyEnabledForAccommodations { get; set; } = false;
    }
}
