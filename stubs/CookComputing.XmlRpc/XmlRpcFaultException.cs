// Stand-in for XML-RPC.NET (CookComputing.XmlRpc, not served here): only the members this project calls.
using System;

namespace CookComputing.XmlRpc
{
    public class XmlRpcFaultException : Exception
    {
        public XmlRpcFaultException(int faultCode, string faultString) : base(faultString) { FaultCode = faultCode; FaultString = faultString; }
        public int FaultCode { get; }
        public string FaultString { get; }
    }
}
