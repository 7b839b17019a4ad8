// Stand-in for DevExtreme.AspNet.Data (not served here): only the members this project calls.
using System.Collections;

namespace DevExtreme.AspNet.Data.ResponseModel
{
    public class LoadResult
    {
        /// <summary>The rows, or the top-level groups when grouped.</summary>
        public IEnumerable data { get; set; }
        /// <summary>The number of filtered rows; -1 when not asked.</summary>
        public int totalCount { get; set; } = -1;
        public int groupCount { get; set; } = -1;
    }
}
