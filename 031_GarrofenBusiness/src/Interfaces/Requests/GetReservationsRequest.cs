/*
 * Paged, filtered and grouped reservation query; the reply tuple carries the rows, an optional
 * total count and nested group counts.
 */
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;


namespace Garrofen.Business.Interfaces.Requests
{
    /// <summary>
    /// Recursive: items holds sub-groups of the same type, each with its own key and optional
    /// count.
    /// </summary>
    public class GroupByCount
    {
        public object key { get; set; }
        public int? count { get; set; }
        public List<GroupByCount> items { get; set; }
    }

    public class GetReservationsRequest : IRespondWith<(IEnumerable<ReserveringenGroupedView> data, int? totalCount, List<GroupByCount> groupByCounts)>
    {
        public bool RequireTotalCount { get; set; }
        public string SearchTerm { get; set; }
        public List<object> FilterTerm { get; set; }
        /// <summary>
        /// Skip and Take are nullable, so either can be left unset.
        /// </summary>
        public int? Skip { get; set; }
        public int? Take { get; set; }
        public IEnumerable<OrderBy> OrderBys { get; set; }
        public IEnumerable<GroupBy> GroupBys { get; set; }
    }
}
