// Stand-in for Mandrill (Mailchimp Transactional, stubs/Mandrill, 032 MandrillHelper): templates/list,
// templates/render (editable regions from template_content, *|MERGE|* tags from merge_vars) and
// messages/send-template (merged per message with the Mailchimp or Handlebars merge language; every message is
// kept with its merged text, and a malformed address is answered "invalid").
// Data: Accounts {API key: {Templates: [{slug, name, code, subject}], Messages: [...]}}. See README.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text.RegularExpressions;
using Newtonsoft.Json.Linq;

namespace ServersStandIn
{
    public class Mandrill : Service
    {
        public override int Port => 19125;

        protected override Response Serve(Request request)
        {
            var body = (JObject)request.Json;
            lock (Data)
            {
                if (!(Data["Accounts"]?[(string)body["key"] ?? ""] is JObject account))
                    return Error(-1, "Invalid_Key", "Invalid API key");
                var templates = ((JArray)account["Templates"] ?? new JArray()).Cast<JObject>();
                var call = request.Path.Replace("/api/1.0/", "").Replace(".json", "");
                // Each listed template carries only slug, name, subject and labels here, while
                // Mandrill's list also gives the template code, its publish state and its dates.
                if (call == "templates/list")
                    return Response.Json(new JArray(templates.Where(t => string.IsNullOrEmpty((string)body["label"]) || t["labels"]?.Any(l => (string)l == (string)body["label"]) == true)
                        .Select(t => new JObject { ["slug"] = t["slug"], ["name"] = t["name"] ?? t["slug"], ["subject"] = t["subject"], ["labels"] = t["labels"] ?? new JArray() })));
                var name = (string)body["template_name"];
                var template = templates.FirstOrDefault(t => (string)t["slug"] == name || (string)t["name"] == name);
                if (template == null) return Error(5, "Unknown_Template", "No such template \"" + name + "\"");
                var html = Regions((string)template["code"] ?? "", body["template_content"]);
                if (call == "templates/render")
                    return Response.Json(new JObject { ["html"] = Merge(html, body["merge_vars"], "mailchimp") });
                if (call == "messages/send-template")
                    return Send(account, template, html, (JObject)body["message"]);
                return Error(-2, "ValidationError", "Unknown call " + call);
            }
        }

        private static Response Error(int code, string name, string message) =>
            Response.Json(new JObject { ["status"] = "error", ["code"] = code, ["name"] = name, ["message"] = message }, 500);

        /// <summary>Fills each mc:edit="name" element with the template content of that name.</summary>
        private static string Regions(string code, JToken content)
        {
            foreach (var block in (content as JArray ?? new JArray()).Where(b => !string.IsNullOrEmpty((string)b["name"])))
                code = Regex.Replace(code, "(<(\\w+)[^>]*mc:edit=\"" + Regex.Escape((string)block["name"]) + "\"[^>]*>).*?(</\\2>)",
                    m => m.Groups[1].Value + (string)block["content"] + m.Groups[3].Value, RegexOptions.Singleline);
            return code;
        }

        /// <summary>*|NAME|* (Mailchimp) or {{NAME}} / {{NAME.Field}} (Handlebars) replaced by the merge vars' contents.</summary>
        private static string Merge(string text, JToken vars, string language)
        {
            var values = (vars as JArray ?? new JArray()).Where(v => v["name"] != null)
                .GroupBy(v => ((string)v["name"]).ToUpperInvariant()).ToDictionary(g => g.Key, g => g.Last()["content"]);
            Func<string, string> value = path =>
            {
                var names = path.Split('.');
                if (!values.TryGetValue(names[0].ToUpperInvariant(), out var token)) return "";
                foreach (var field in names.Skip(1)) token = token?[field];
                return token == null || token.Type == JTokenType.Null ? "" : token.Type == JTokenType.Object || token.Type == JTokenType.Array ? token.ToString() : (string)token;
            };
            // Only plain tags are filled: Mailchimp conditionals such as *|IF:NAME|* and
            // Handlebars blocks and helpers such as {{#if}} or {{#each}} stay in the text as
            // written, where Mandrill evaluates them.
            return language == "handlebars"
                ? Regex.Replace(text ?? "", @"\{\{\{?\s*([\w.]+)\s*\}?\}\}", m => value(m.Groups[1].Value))
                : Regex.Replace(text ?? "", @"\*\|([\w.]+)\|\*", m => value(m.Groups[1].Value));
        }

        private Response Send(JObject account, JObject template, string html, JObject message)
        {
            var language = (string)message["merge_language"] ?? "mailchimp";
            // Only global_merge_vars are merged, once for all recipients; the per-recipient
            // message.merge_vars, which Mandrill applies for each address, are ignored here.
            var merged = Merge(html, message["global_merge_vars"], language);
            var subject = Merge(string.IsNullOrEmpty((string)message["subject"]) ? (string)template["subject"] : (string)message["subject"], message["global_merge_vars"], language);
            var results = new JArray();
            var messages = (JArray)(account["Messages"] ?? (account["Messages"] = new JArray()));
            foreach (var to in (JArray)message["to"] ?? new JArray())
            {
                var email = ((string)to["email"] ?? "").Trim();
                var valid = Regex.IsMatch(email, @"^[^@\s]+@[^@\s]+\.[^@\s]+$");
                var result = new JObject { ["email"] = email, ["status"] = valid ? "sent" : "invalid", ["_id"] = Guid.NewGuid().ToString("N"), ["reject_reason"] = null };
                results.Add(result);
                messages.Add(new JObject
                {
                    ["_id"] = result["_id"], ["ts"] = DateTime.UtcNow, ["template"] = template["slug"], ["email"] = email, ["type"] = to["type"] ?? "to",
                    ["status"] = result["status"], ["from_email"] = message["from_email"], ["from_name"] = message["from_name"], ["subject"] = subject, ["html"] = merged,
                    ["attachments"] = new JArray(((JArray)message["attachments"] ?? new JArray()).Select(a => new JObject { ["name"] = a["name"], ["type"] = a["type"], ["bytes"] = Convert.FromBase64String((string)a["content"] ?? "").Length })),
                });
            }
            Save();
            return Response.Json(results);
        }
    }
}
