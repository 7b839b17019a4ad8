// Stand-in for DevExtreme.AspNet.Data (not served here): only the members this project calls.
using System.Collections;

namespace DevExtreme.AspNet.Data
{
    public class DataSourceLoadOptionsBase
    {
        public SortingInfo[] Sort { get; set; }
        public GroupingInfo[] Group { get; set; }
        /// <summary>DevExtreme filter: [field, op, value], [field, value], [f1, "and"|"or", f2, ...] or ["!", f].</summary>
        public IList Filter { get; set; }
        /// <summary>Only count the filtered rows (totalCount); no data.</summary>
        public bool IsCountQuery { get; set; }
        public int Skip { get; set; }
        public int Take { get; set; }
    }
}
