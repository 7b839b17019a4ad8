// Stand-in for ServiceStack (not served in a version that runs here): only the members this project calls.
using System;

namespace ServiceStack
{
    [AttributeUsage(AttributeTargets.Class)]
    public class RestrictAttribute : Attribute
    {
        public bool VisibleInternalOnly { get; set; }
    }
}
