/*
 * Paged, searchable reservation query with the same paging, sorting, grouping and filter fields as
 * GetCustomers, so the same client grid logic can drive both.
 */
using System.Collections.Generic;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Requests;
using ServiceStack;

namespace Garrofen.Web.Api.ServiceModel
{
    [Route("/GetReservations")]
    [Authenticate]
    [OpenDatabase]
    public class GetReservations : IReturn<GetReservationsResponse>
	{
        public bool RequireTotalCount { get; set; }
        public string SearchTerm { get; set; }
        /// <summary>
        /// Skip and Take are nullable. For example, Skip 0 with Take 50 asks for the first 50 rows
        /// of the sorted set.
        /// </summary>
        public int? Skip { get; set; }
        public int? Take { get; set; }
        public IEnumerable<SortDefinition> SortDefinitions { get; set; }
        public IEnumerable<GroupBy> GroupBys { get; set; }

        public List<object> FilterValue { get; set; }
    }

	public class GetReservationsResponse
	{
		public System.Collections.Generic.IEnumerable<ReservationViewModel> Result { get; set; }

		public ResponseStatus ResponseStatus { get; set; }

		/// <summary>
		/// Nullable, and paired with RequireTotalCount on the request.
		/// </summary>
		public int? TotalCount { get; set; }

        /// <summary>
        /// Holds one GroupByCount for each grouping requested in GroupBys.
        /// </summary>
        public List<GroupByCount> GroupBys { get; set; }
    }

}
