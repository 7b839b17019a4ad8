// Stand-in for the Gmail API's message send (030 Gmail.vb through stubs/Google.Apis.Gmail.v1, appSetting Gmail.ApiUrl):
// the resumable upload of a raw RFC 822 message to upload/gmail/v1/users/{userId}/messages/send. Each sent message is
// kept in Data "messages" (id, user, time, the message text); a message without a recipient is refused as Gmail does.
using System;
using System.Collections.Generic;
using System.Text.RegularExpressions;
using Newtonsoft.Json.Linq;

namespace ServersStandIn
{
    public class Gmail : Service
    {
        public override int Port => 19128;

        // Upload sessions begun and not yet complete: id -> user
        private readonly Dictionary<string, string> _uploads = new Dictionary<string, string>();

        protected override Response Serve(Request request)
        {
            var match = Regex.Match(request.Path, "^/upload/gmail/v1/users/([^/]+)/messages/send$");
            if (!match.Success) return Error(404, "Not Found");
            // Any value after Bearer is accepted and the token is not checked. Gmail answers 401
            // to an invalid or expired access token.
            if (!(request.Headers["Authorization"] ?? "").StartsWith("Bearer ")) return Error(401, "Request is missing required authentication credential.");
            var user = Uri.UnescapeDataString(match.Groups[1].Value);
            if (request.Method == "POST" && request.Query["uploadType"] == "resumable")
            {
                var id = Guid.NewGuid().ToString("N");
                lock (_uploads) _uploads[id] = user;
                var started = new Response(200, "");
                started.Headers["Location"] = "http://127.0.0.1:" + Port + request.Path + "?uploadType=resumable&upload_id=" + id;
                return started;
            }
            var upload = request.Query["upload_id"];
            // Gmail also accepts simple media and multipart uploads on this path, which this stub
            // refuses with 400.
            if (request.Method != "PUT" || upload == null) return Error(400, "Only resumable uploads are served here.");
            lock (_uploads)
                if (!_uploads.Remove(upload)) return Error(404, "No such upload session.");
            var headers = request.Body.Split(new[] { "\r\n\r\n", "\n\n" }, 2, StringSplitOptions.None)[0];
            if (!Regex.IsMatch(headers, @"^(To|Cc|Bcc):\s*\S", RegexOptions.Multiline | RegexOptions.IgnoreCase))
                return Error(400, "Recipient address required");
            var message = new JObject
            {
                ["id"] = Guid.NewGuid().ToString("N").Substring(0, 16),
                ["labelIds"] = new JArray("SENT"),
                ["user"] = user,
                ["sent"] = DateTime.Now.ToString("s"),
                ["message"] = request.Body
            };
            message["threadId"] = message["id"];
            lock (Data)
            {
                List("messages").Add(message);
                Save();
            }
            return Response.Json(new JObject { ["id"] = message["id"], ["threadId"] = message["threadId"], ["labelIds"] = message["labelIds"] });
        }

        private static Response Error(int status, string text) =>
            Response.Json(new JObject { ["error"] = new JObject { ["code"] = status, ["message"] = text } }, status);
    }
}
