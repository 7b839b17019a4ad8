// Stand-in for XML-RPC.NET (CookComputing.XmlRpc, not served here): only the members this project calls.
using System;

namespace CookComputing.XmlRpc
{
    public static class XmlRpcProxyGen
    {
        /// <summary>An object implementing the interface whose calls are sent as XML-RPC method calls.</summary>
        public static object Create(Type proxyType) => new XmlRpcRealProxy(proxyType).GetTransparentProxy();
    }
}
