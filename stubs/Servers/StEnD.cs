// Stand-in for StEnD's back office (REST, Basic sign-in), as the settings window's StEnD tab reads it through 022's
// StEnDController: the exemption types (templates), the identifier types and the custom fields that an account's back
// office defines. They are this service's data, per account:
//   {"accounts":[{"username":..,"password":..,"templates":[{"id":..,"name":..}],"identifierTypes":[..],"customFields":[..]}]}
// A wrong user or password is refused (401). The paths end as the controller builds them on its base address
// (".../rest/templates", ".../rest/identifierTypes", ".../rest/customFields").
using System;
using System.Linq;
using System.Text;
using Newtonsoft.Json.Linq;

namespace ServersStandIn
{
    public class StEnD : Service
    {
        public override int Port => 19151;

        private static readonly string[] Lists = { "templates", "identifierTypes", "customFields" };

        protected override Response Serve(Request request)
        {
            JObject account;
            lock (Data) account = SignedIn(request.Headers["Authorization"]);
            if (account == null) return new Response(401, "Unauthorized");
            var list = Lists.FirstOrDefault(l => request.Path.TrimEnd('/').EndsWith("/rest/" + l, StringComparison.OrdinalIgnoreCase));
            if (request.Method != "GET" || list == null) return new Response(404, "Not found");
            lock (Data) return Response.Json(account[list] ?? new JArray());
        }

        private JObject SignedIn(string authorization)
        {
            if (authorization == null || !authorization.StartsWith("Basic ")) return null;
            var pair = Encoding.UTF8.GetString(Convert.FromBase64String(authorization.Substring(6))).Split(new[] { ':' }, 2);
            return List("accounts").OfType<JObject>().FirstOrDefault(a => (string)a["username"] == pair[0] && pair.Length == 2 && (string)a["password"] == pair[1]);
        }
    }
}
