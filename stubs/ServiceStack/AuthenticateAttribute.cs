// Stand-in for ServiceStack (not served in a version that runs here): only the members this project calls.
using System;

namespace ServiceStack
{
    /// <summary>Marks a request DTO whose service needs a signed-in caller (read by the host that serves it).</summary>
    [AttributeUsage(AttributeTargets.Class | AttributeTargets.Method, Inherited = true)]
    public class AuthenticateAttribute : Attribute
    {
        public AuthenticateAttribute() { }
        public AuthenticateAttribute(string provider) { Provider = provider; }
        public string Provider { get; set; }
    }
}
