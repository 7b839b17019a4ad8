// Stand-in for ServiceStack (not served in a version that runs here): only the members this project calls.
using System;

namespace ServiceStack
{
    [AttributeUsage(AttributeTargets.Class | AttributeTargets.Interface)]
    public class ApiAttribute : Attribute
    {
        public ApiAttribute() { }
        public ApiAttribute(string description) { Description = description; }
        public string Description { get; set; }
    }
}
