// Stand-in for Mailchimp's Marketing API 3.0 (stubs/MailChimp.Net, 012 frmEmailInstellingen, 032
// MailchimpNightlyBatch): the account's lists (audiences), paged, with their member counts, and adding or updating an
// address on a list (PUT lists/{id}/members/{MD5 of the lower-case address}); a malformed address is refused.
// Data: Accounts {API key: {Lists: [{id, name, members: [...]}]}} (the account's audiences). See README.
using System;
using System.Linq;
using System.Security.Cryptography;
using System.Text;
using System.Text.RegularExpressions;
using Newtonsoft.Json.Linq;

namespace ServersStandIn
{
    public class MailChimp : Service
    {
        public override int Port => 19127;

        protected override Response Serve(Request request)
        {
            var auth = (request.Headers["Authorization"] ?? "").Replace("Basic ", "");
            string key;
            try { key = Encoding.UTF8.GetString(Convert.FromBase64String(auth)).Split(new[] { ':' }, 2).Last(); }
            catch (FormatException) { key = ""; }
            lock (Data)
            {
                if (!(Data["Accounts"]?[key] is JObject account))
                    return Problem(401, "API Key Invalid", "Your API key may be invalid, or you've attempted to access the wrong datacenter.");
                var lists = (JArray)(account["Lists"] ?? (account["Lists"] = new JArray()));
                var parts = request.Path.Replace("/3.0/", "").Trim('/').Split('/');
                if (parts.Length == 1 && parts[0] == "lists" && request.Method == "GET")
                {
                    var offset = int.TryParse(request.Query["offset"], out var o) ? o : 0;
                    var count = int.TryParse(request.Query["count"], out var c) ? Math.Min(c, 1000) : 10;
                    return Response.Json(new JObject
                    {
                        ["lists"] = new JArray(lists.Skip(offset).Take(count).Select(l => new JObject
                        {
                            ["id"] = l["id"], ["name"] = l["name"], ["stats"] = new JObject { ["member_count"] = ((JArray)l["members"] ?? new JArray()).Count(m => (string)m["status"] == "subscribed") },
                        })),
                        ["total_items"] = lists.Count,
                    });
                }
                if (parts.Length == 4 && parts[0] == "lists" && parts[2] == "members" && request.Method == "PUT")
                {
                    var list = lists.FirstOrDefault(l => (string)l["id"] == parts[1]);
                    if (list == null) return Problem(404, "Resource Not Found", "The requested resource could not be found.");
                    return Member(request, (JArray)(list["members"] ?? (list["members"] = new JArray())), parts[1], parts[3]);
                }
                return Problem(404, "Resource Not Found", "The requested resource could not be found.");
            }
        }

        private static Response Problem(int status, string title, string detail) =>
            Response.Json(new JObject { ["type"] = "https://mailchimp.com/developer/marketing/docs/errors/", ["title"] = title, ["status"] = status, ["detail"] = detail }, status);

        /// <summary>Adds the address with its status_if_new, or updates its merge fields and keeps its status.</summary>
        private Response Member(Request request, JArray members, string listId, string hash)
        {
            var body = (JObject)request.Json;
            var email = ((string)body["email_address"] ?? "").Trim();
            if (!Regex.IsMatch(email, @"^[^@\s]+@[^@\s]+\.[^@\s]+$"))
                return Problem(400, "Invalid Resource", email + " looks fake or invalid, please enter a real email address.");
            string expected;
            using (var md5 = MD5.Create())
                expected = string.Concat(md5.ComputeHash(Encoding.UTF8.GetBytes(email.ToLowerInvariant())).Select(b => b.ToString("x2")));
            if (hash != expected) return Problem(400, "Invalid Resource", "The subscriber hash does not belong to " + email + ".");
            var member = members.Cast<JObject>().FirstOrDefault(m => (string)m["id"] == hash);
            if (member == null)
            {
                // A new address without status_if_new becomes subscribed here, whereas Mailchimp
                // marks status_if_new as required for this call and refuses the request without
                // it.
                member = new JObject { ["id"] = hash, ["email_address"] = email, ["status"] = (string)body["status_if_new"] ?? "subscribed", ["list_id"] = listId, ["merge_fields"] = new JObject() };
                members.Add(member);
            }
            ((JObject)member["merge_fields"]).Merge(body["merge_fields"] ?? new JObject());
            member["email_address"] = email;
            member["last_changed"] = DateTime.UtcNow;
            Save();
            // The answer holds only the stored fields (id, email_address, status, list_id,
            // merge_fields, last_changed), far fewer than the member object Mailchimp returns.
            return Response.Json(member);
        }
    }
}
