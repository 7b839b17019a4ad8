// Stand-in for ServiceStack (not served in a version that runs here): only the members this project calls.
using System;

namespace ServiceStack
{
    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, AllowMultiple = true)]
    public class ApiMemberAttribute : Attribute
    {
        public string Name { get; set; }
        public string DataType { get; set; }
        public string Description { get; set; }
        public string Format { get; set; }
        public string ParameterType { get; set; }
        public bool IsRequired { get; set; }
    }
}
