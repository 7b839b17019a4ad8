// Stand-in for the Exact Online .NET client (not served here): only the members this project calls.
using System;

namespace ExactOnline.Client.Sdk.Helpers
{
    /// <summary>Where an entity lives under /api/v1/{division}/ and which property is its key.</summary>
    [AttributeUsage(AttributeTargets.Class)]
    public class ExactEndpointAttribute : Attribute
    {
        public ExactEndpointAttribute(string path, string key) { Path = path; Key = key; }
        public string Path { get; }
        public string Key { get; }
    }
}
