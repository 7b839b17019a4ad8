/*
 * Two ways to fetch a single reservation, by Id or by Number. Both routes return
 * GetReservationResponse, so callers handle the result the same way: a ReservationViewModel in
 * Result.
 */
using Garrofen.Models;
using ServiceStack;

namespace Garrofen.Web.Api.ServiceModel
{
    [HasUserRights("Planbord.Reserveringen")]
    [Route("/GetReservationById")]
    [Authenticate]
    [OpenDatabase]
    public class GetReservationById : IReturn<GetReservationResponse>
    {
        public int Id { get; set; }
    }

    [HasUserRights("Planbord.Reserveringen")]
    [Route("/GetReservationByNumber")]
    [Authenticate]
    [OpenDatabase]
    public class GetReservationByNumber : IReturn<GetReservationResponse>
    {
        public int Number { get; set; }
    }

    public class GetReservationResponse
    {
        public ReservationViewModel Result { get; set; }

        public ResponseStatus ResponseStatus { get; set; }
    }
}
