/*
 * Request typed to a named tuple of customers, an optional total count and a list of GroupByCount,
 * carrying search, filter, ordering, grouping and paging options.
 */
using System.Collections.Generic;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class GetCustomersRequest : IRespondWith<(IEnumerable<Klant> Customers, int? TotalCount, List<Interfaces.Requests.GroupByCount> Groups)>
    {
        public bool RequireTotalCount { get; set; }
        public string SearchTerm { get; set; }
        /// <summary>
        /// Skip and Take are nullable, so leaving either unset is distinct from passing zero.
        /// </summary>
        public int? Skip { get; set; }
        public int? Take { get; set; }
        public List<object> FilterTerm { get; set; }
        public IEnumerable<OrderBy> OrderBys { get; set; }
        public IEnumerable<GroupBy> GroupBys { get; set; }
        public CustomerType? CustomerType { get; set; }
    }
}
