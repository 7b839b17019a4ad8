// Stand-in for ServiceStack (not served in a version that runs here): only the members this project calls.
using System;

namespace ServiceStack.DataAnnotations
{
    /// <summary>Leaves a request DTO out of the named features (e.g. the published metadata).</summary>
    [AttributeUsage(AttributeTargets.Class)]
    public class ExcludeAttribute : Attribute
    {
        public ExcludeAttribute(Feature feature) { Feature = feature; }
        public Feature Feature { get; set; }
    }
}
