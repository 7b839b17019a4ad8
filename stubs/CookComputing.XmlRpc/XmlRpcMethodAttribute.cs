// Stand-in for XML-RPC.NET (CookComputing.XmlRpc, not served here): only the members this project calls.
using System;

namespace CookComputing.XmlRpc
{
    /// <summary>Marks a remote method; the remote name is <see cref="Method"/> or else the .NET method name.</summary>
    [AttributeUsage(AttributeTargets.Method)]
    public class XmlRpcMethodAttribute : Attribute
    {
        public XmlRpcMethodAttribute() { }
        public XmlRpcMethodAttribute(string method) { Method = method; }
        public string Method { get; }
    }
}
