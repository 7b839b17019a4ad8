// Stand-in for XML-RPC.NET (CookComputing.XmlRpc, not served here): only the members this project calls.
using System;

namespace CookComputing.XmlRpc
{
    /// <summary>With Ignore, a struct member that a reply lacks is no error (and a null member is not sent).</summary>
    [AttributeUsage(AttributeTargets.Field | AttributeTargets.Property | AttributeTargets.Class | AttributeTargets.Struct)]
    public class XmlRpcMissingMappingAttribute : Attribute
    {
        public XmlRpcMissingMappingAttribute(MappingAction action) { Action = action; }
        public MappingAction Action { get; }
    }
}
