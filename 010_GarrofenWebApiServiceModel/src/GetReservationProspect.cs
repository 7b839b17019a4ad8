/*
 * Request DTO for a prospective reservation. It takes an arrival and departure, a set of
 * accommodation ids, guest counts per age group and a pet count. It reuses GetReservationResponse,
 * so the answer comes back as a ReservationViewModel.
 */
using System;
using System.Collections.Generic;
using ServiceStack;

namespace Garrofen.Web.Api.ServiceModel
{
    [HasUserRights("Planbord.Reserveringen")]
    [Route("/GetReservationProspect")]
    [Authenticate]
    [OpenDatabase]
    public class GetReservationProspect : IReturn<GetReservationResponse>
    {
        public DateTime Arrival { get; set; }
        public DateTime Departure { get; set; }
        public IEnumerable<int> AccommodationIds { get; set; }
        public int Adults { get; set; }
        public int Childs { get; set; }
        public int Youths { get; set; }
        public int Babies { get; set; }
        public int Seniors { get; set; }
        public int Pets { get; set; }
    }
}
