/*
 * Request and response DTOs with the same Start/End window as GetArrivals. They return reservation
 * view models in Result and any error in ResponseStatus.
 */
using System;
using System.Collections.Generic;
using ServiceStack;
namespace Garrofen.Web.Api.ServiceModel
{
    [Route("/GetDepartures")]
    [Authenticate]
    [OpenDatabase]
    public class GetDepartures : IReturn<GetDeparturesResponse>
    {
        public DateTime Start { get; set; }
        public DateTime End { get; set; }
    }

    public class GetDeparturesResponse
    {
        public IEnumerable<ReservationViewModel> Result { get; set; }

        public ResponseStatus ResponseStatus { get; set; }
    }
}
