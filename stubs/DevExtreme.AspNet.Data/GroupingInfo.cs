// Stand-in for DevExtreme.AspNet.Data (not served here): only the members this project calls.
namespace DevExtreme.AspNet.Data
{
    public class GroupingInfo : SortingInfo
    {
        /// <summary>"year", "month", "day" for dates, or a number: keys become multiples of it.</summary>
        public string GroupInterval { get; set; }
        /// <summary>False: groups carry only their count, not their items.</summary>
        public bool? IsExpanded { get; set; }
    }
}
