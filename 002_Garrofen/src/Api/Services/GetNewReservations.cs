/*
 * Field-less authenticated GET whose declared result is a plain list of ReserveringViewModel
 * rather than a response wrapper.
 */
using ServiceStack;
using System.Collections.Generic;
using Garrofen.Online.Models;
using System.Runtime.Serialization;

namespace Garrofen.Api.Services
{
    [Api("Gets new reservations in the last 20 minutes")]
    [Route("/GetNewReservations", "GET")]
    [DataContract]
    [Authenticate]
    public class GetNewReservations : IReturn<List<ReserveringViewModel>>
    {
    }
}
