/*
 * Lookup call with no parameters that returns two lists of layouts. Reservation layouts carry a
 * SendAsAttachment flag and a ReservationLayoutType. Letter layouts carry a LetterLayoutType.
 */
using System.Collections.Generic;
using Garrofen.Models;
using ServiceStack;

namespace Garrofen.Web.Api.ServiceModel
{
    [Route("/GetLayouts")]
    [Authenticate]
    [OpenDatabase]
    public class GetLayouts : IReturn<GetLayoutsResponse>
    {
    }

    public class GetLayoutsResponse
    {
        public IEnumerable<ReservationLayout> ReservationLayouts { get; set; }
        public IEnumerable<LetterLayout> LetterLayouts { get; set; }
    }


    public class ReservationLayout
    {
        public int Id { get; set; }
        public string Name { get; set; }
        public bool SendAsAttachment { get; set; }
        public ReservationLayoutType ReservationLayoutType { get; set; }
    }


    public class LetterLayout
    {
        public int Id { get; set; }
        public string Name { get; set; }
        public LetterLayoutType LetterLayoutType { get; set; }
    }
}
