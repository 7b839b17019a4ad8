/*
 * Lookup call with no parameters that returns accommodation groups. Each group has a display Text,
 * an optional Id and an optional SortNumber.
 */
using System.Collections.Generic;
using ServiceStack;

namespace Garrofen.Web.Api.ServiceModel
{
    [Route("/GetAccommodationGroups")]
    [Authenticate]
    [OpenDatabase]
    public class GetAccommodationGroups : IReturn<GetAccommodationGroupsResponse>
    {
    }
    
    public class GetAccommodationGroupsResponse
	{
		public System.Collections.Generic.IEnumerable<AccommodationGroupViewModel> Result { get; set; }

		public ResponseStatus ResponseStatus { get; set; }
    }

    public class AccommodationGroupViewModel
    {
        /// <summary>
        /// Id and SortNumber are nullable, so a group without either value is serialized with null
        /// instead of 0.
        /// </summary>
        public int? Id { get; set; }

        public string Text { get; set; }

        public int? SortNumber { get; set; }

    }
}
