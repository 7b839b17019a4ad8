// Stand-in for the VVV tourist offices' XML-RPC booking systems (030 ITorClient), as the unit editor's Tor tab calls
// them through 030's TorBeheerController.GetAccommodations: login, then getAccommodations with the session it gave.
// One port for the three sites, told apart by the first path segment (/ameland/xmlrpc/, /schiermonnikoog/xmlrpc/,
// /terschelling/xmlrpc/). Each site's accounts and the accommodations they hold there are this service's data:
//   {"ameland":[{"username":..,"password":..,"accommodations":[{"accommodationId":..,"name":..,"code":..,"type":..}]}]}
// A wrong user or password, an unknown session or method answers an XML-RPC fault.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml.Linq;
using Newtonsoft.Json.Linq;

namespace ServersStandIn
{
    public class Tor : Service
    {
        public override int Port => 19153;

        private readonly Dictionary<string, JObject> _sessions = new Dictionary<string, JObject>();

        protected override Response Serve(Request request)
        {
            var site = request.Path.Trim('/').Split('/')[0].ToLowerInvariant();
            var call = XDocument.Parse(request.Body).Root;
            var args = call.Element("params")?.Elements("param").Select(p => Text(p.Element("value"))).ToList() ?? new List<string>();
            lock (Data)
            {
                switch ((string)call.Element("methodName"))
                {
                    case "login":
                        var account = (Data[site] as JArray)?.OfType<JObject>()
                            .FirstOrDefault(a => args.Count == 2 && (string)a["username"] == args[0] && (string)a["password"] == args[1]);
                        if (account == null) return Fault(1, "Invalid username or password");
                        var token = Guid.NewGuid().ToString("N");
                        _sessions[site + "/" + token] = account;
                        return Reply(new XElement("string", token));
                    case "getAccommodations":
                        if (args.Count == 0 || !_sessions.TryGetValue(site + "/" + args[0], out var signedIn)) return Fault(2, "Invalid session");
                        return Reply(new XElement("array", new XElement("data", ((signedIn["accommodations"] as JArray) ?? new JArray()).OfType<JObject>()
                            .Select(a => new XElement("value", new XElement("struct", a.Properties().Select(p =>
                                new XElement("member", new XElement("name", p.Name), new XElement("value", new XElement("string", (string)p.Value))))))))));
                    default:
                        return Fault(-32601, "Unknown method");
                }
            }
        }

        private static string Text(XElement value) => value == null ? null : (value.Elements().FirstOrDefault() ?? value).Value;

        private static Response Reply(XElement value) =>
            Response.Xml(new XElement("methodResponse", new XElement("params", new XElement("param", new XElement("value", value)))).ToString(SaveOptions.DisableFormatting));

        private static Response Fault(int code, string text) =>
            Response.Xml(new XElement("methodResponse", new XElement("fault", new XElement("value", new XElement("struct",
                new XElement("member", new XElement("name", "faultCode"), new XElement("value", new XElement("int", code))),
                new XElement("member", new XElement("name", "faultString"), new XElement("value", new XElement("string", text))))))).ToString(SaveOptions.DisableFormatting));
    }
}
