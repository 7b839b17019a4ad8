/*
 * Sort and grouping options. OrderBy pairs a property name with a ListSortDirection, and GroupBy
 * holds a selector, expanded and descending switches and a group interval.
 */
using System.ComponentModel;

namespace Garrofen.Business.Interfaces.Helpers
{
    public class OrderBy
    {
        public string PropertyName { get; set; }
        public ListSortDirection Direction { get; set; }
    }

    public class GroupBy
    {
        public string selector { get; set; }

        public bool isExpanded { get; set; }

        public bool desc { get; set; }

        public string groupInterval { get; set; }
    }
}
