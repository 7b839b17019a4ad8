// Stand-in for the Keyplan API v2 (/api/v2/), the calls the program makes through 015's KeyplanHelper: "authenticate"
// (Basic user:password and the X-Company-Name header) hands out a session token, "tasks" answers that company's tasks
// a page at a time (?page=N, from 1; an empty page ends) or by filter (?filter=field::value, e.g.
// reservation_reference::R1). Data: "companies", each { company, username, password, tasks: [{ task_id, title,
// details, bungalow, bungalow_reference, reservation_reference, deadline_datetime, location, department }] }, as a try
// puts them there; tokens given out are kept under the company. Every answer is the envelope { status, message,
// code, data }; a refused login or token has status "error".
using System;
using System.Linq;
using System.Text;
using Newtonsoft.Json.Linq;

namespace ServersStandIn
{
    public class Keyplan : Service
    {
        private const int PageSize = 25;

        public override int Port => 19142;

        protected override Response Serve(Request request)
        {
            var path = request.Path.Substring(request.Path.IndexOf("/api/v2/", StringComparison.Ordinal) + "/api/v2/".Length).TrimEnd('/');
            var authorization = request.Headers["Authorization"] ?? "";
            lock (Data)
            {
                var companies = List("companies").OfType<JObject>().Where(c => (string)c["company"] == request.Headers["X-Company-Name"]).ToList();
                if (path == "authenticate")
                {
                    var pair = authorization.StartsWith("Basic ") ? Encoding.UTF8.GetString(Convert.FromBase64String(authorization.Substring(6))) : ":";
                    var user = companies.FirstOrDefault(c => (string)c["username"] + ":" + (string)c["password"] == pair);
                    if (user == null) return Envelope("error", "Invalid username, password or company", 401, null);
                    var token = Guid.NewGuid().ToString("N");
                    ((JArray)(user["tokens"] ?? (user["tokens"] = new JArray()))).Add(token);
                    Save();
                    return Envelope("success", "", 200, new JObject(new JProperty("token", token), new JProperty("user_id", List("companies").IndexOf(user) + 1)));
                }
                var company = companies.FirstOrDefault(c => authorization.StartsWith("Token ") && ((JArray)c["tokens"] ?? new JArray()).Any(t => (string)t == authorization.Substring(6)));
                if (company == null) return Envelope("error", "Not authenticated", 401, null);
                if (path != "tasks") return new Response(404, "unknown: " + path);
                var tasks = ((JArray)company["tasks"] ?? new JArray()).OfType<JObject>();
                var filter = request.Query["filter"];
                if (filter != null)
                {
                    var parts = filter.Split(new[] { "::" }, 2, StringSplitOptions.None);
                    tasks = tasks.Where(t => parts.Length == 2 && (string)t[parts[0]] == parts[1]);
                }
                else
                    tasks = tasks.Skip((int.Parse(request.Query["page"] ?? "1") - 1) * PageSize).Take(PageSize);
                return Envelope("success", "", 200, new JObject(new JProperty("tasks", new JArray(tasks))));
            }
        }

        private static Response Envelope(string status, string message, int code, JObject data) =>
            Response.Json(new JObject(new JProperty("status", status), new JProperty("message", message), new JProperty("code", code), new JProperty("data", data)));
    }
}
