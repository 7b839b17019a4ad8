// Stand-in for DevExtreme.AspNet.Data (not served here): only the members this project calls.
using System.Collections;

namespace DevExtreme.AspNet.Data.ResponseModel
{
    /// <summary>A group of the result: its key, its items (rows or sub-groups; null when not expanded) and its row count.</summary>
    public class Group
    {
        public object key { get; set; }
        public IList items { get; set; }
        public int? count { get; set; }
    }
}
