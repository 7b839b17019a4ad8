/*
 * Declares a sort over an IQueryable by a list of OrderBy entries, given a default property name
 * and a default direction that is Ascending when omitted.
 */
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Linq.Expressions;

namespace Garrofen.Business.Interfaces.Helpers;

public interface IOrderByPropertyNames
{
    IQueryable<T> Order<T>(IQueryable<T> customersQuery, IEnumerable<OrderBy> orderBys, string defaultOrderPropertyName, ListSortDirection defaultOrderDirection = ListSortDirection.Ascending);
}
