// Stand-in for XML-RPC.NET (CookComputing.XmlRpc, not served here): only the members this project calls.
using System;
using System.Linq;
using System.Net.Http;
using System.Reflection;
using System.Runtime.Remoting.Messaging;
using System.Runtime.Remoting.Proxies;
using System.Text;
using System.Xml.Linq;

namespace CookComputing.XmlRpc
{
    /// <summary>Turns each interface call into an XML-RPC methodCall POSTed to Url and maps the reply back.</summary>
    internal class XmlRpcRealProxy : RealProxy
    {
        private static readonly HttpClient Http = new HttpClient();
        private string _url;

        public XmlRpcRealProxy(Type type) : base(type)
        {
            _url = type.GetCustomAttribute<XmlRpcUrlAttribute>()?.Uri;
        }

        public override IMessage Invoke(IMessage msg)
        {
            var call = (IMethodCallMessage)msg;
            try
            {
                switch (call.MethodName)
                {
                    case "get_Url": return new ReturnMessage(_url, null, 0, call.LogicalCallContext, call);
                    case "set_Url": _url = (string)call.Args[0]; return new ReturnMessage(null, null, 0, call.LogicalCallContext, call);
                }
                var method = (MethodInfo)call.MethodBase;
                var name = method.GetCustomAttribute<XmlRpcMethodAttribute>()?.Method ?? method.Name;
                var request = new XDocument(new XElement("methodCall", new XElement("methodName", name),
                    new XElement("params", call.Args.Select(a => new XElement("param", XmlRpcValue.ToXml(a))))));
                var content = new StringContent(request.ToString(SaveOptions.DisableFormatting), Encoding.UTF8, "text/xml");
                var response = Http.PostAsync(_url, content).GetAwaiter().GetResult();
                response.EnsureSuccessStatusCode();
                var reply = XDocument.Parse(response.Content.ReadAsStringAsync().GetAwaiter().GetResult()).Root;
                var fault = reply.Element("fault");
                if (fault != null)
                {
                    var f = (System.Collections.Generic.Dictionary<string, object>)XmlRpcValue.FromXml(fault.Element("value"), typeof(object));
                    throw new XmlRpcFaultException(Convert.ToInt32(f["faultCode"]), Convert.ToString(f["faultString"]));
                }
                var value = reply.Element("params")?.Element("param")?.Element("value");
                var result = value == null ? null : XmlRpcValue.FromXml(value, method.ReturnType);
                return new ReturnMessage(result, null, 0, call.LogicalCallContext, call);
            }
            catch (Exception ex)
            {
                return new ReturnMessage(ex, call);
            }
        }
    }
}
