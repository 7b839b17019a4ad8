// Stand-in for DevExtreme.AspNet.Data (not served here): only the members this project calls.
namespace DevExtreme.AspNet.Data
{
    public class SortingInfo
    {
        /// <summary>A property path of the data item, e.g. "Customer.Name".</summary>
        public string Selector { get; set; }
        public bool Desc { get; set; }
    }
}
