// Stand-in for Webhotelier's REST interface (a channel manager; not to be had here), for 027's WebhotelierController
// at the address of 012's appSetting Webhotelier.Url: basic authentication by a property's username and password, the
// rooms of a property, its reservations waiting to be synced, a reservation's details, marking one synced, and the
// availability sent, kept per room type and day. Data: "Properties", each {Code, Username, Password, Rooms: [rooms],
// Reservations: [reservations with their "syncType" and "synced"], Availability: {room type: {date: rooms free}}}.
using System;
using System.Linq;
using System.Text;
using Newtonsoft.Json.Linq;

namespace ServersStandIn
{
    public class Webhotelier : Service
    {
        public override int Port => 19149;

        protected override Response Serve(Request request)
        {
            var path = request.Path.Trim('/').Split('/');
            lock (Data)
            {
                var property = Authenticated(request.Headers["Authorization"]);
                if (property == null) return Answer(401, "Invalid username or password");
                var reservations = (JArray)(property["Reservations"] ?? (property["Reservations"] = new JArray()));
                var reservation = reservations.FirstOrDefault(r => (string)r["id"] == path.Last());
                switch (request.Method + " " + string.Join("/", path.Take(path.Length - 1)))
                {
                    case "GET room":
                        return path.Length == 2 && path[1] == (string)property["Code"]
                            ? Answer(200, null, new JObject { ["rooms"] = property["Rooms"] ?? new JArray() })
                            : Answer(404, "Unknown property '" + path.Last() + "'");
                    case "GET reservation" when path[1] == "new":
                        var waiting = reservations.Where(r => !(bool?)r["synced"] ?? true)
                            .Select(r => new JObject { ["id"] = r["id"], ["timestamp"] = r["timestamp"], ["syncType"] = r["syncType"] }).ToList();
                        return Answer(200, null, new JObject { ["records"] = waiting.Count, ["reservations"] = new JArray(waiting) });
                    case "GET reservation":
                        return reservation == null ? Answer(404, "Unknown reservation " + path.Last()) : Answer(200, null, (JObject)reservation);
                    case "GET reservation/sync":
                        if (reservation == null) return Answer(404, "Unknown reservation " + path.Last());
                        reservation["synced"] = true;
                        Save();
                        return Answer(200, null, new JObject { ["id"] = reservation["id"] });
                    case "POST manage" when path.Last() == "availability":
                    case "POST update/availability" when path.Last() == "pms":
                        var kept = (JObject)(property["Availability"] ?? (property["Availability"] = new JObject()));
                        var rooms = ((JArray)property["Rooms"] ?? new JArray()).Select(r => (string)r["code"]).ToList();
                        var sent = (JObject)request.Json;
                        var unknown = sent.Properties().Select(p => p.Name).FirstOrDefault(r => !rooms.Contains(r));
                        if (unknown != null) return Answer(400, "Unknown room type '" + unknown + "'");
                        foreach (var room in sent.Properties())
                            foreach (var range in room.Value)
                                for (var day = (DateTime)range["from"]; day <= (DateTime)range["to"]; day = day.AddDays(1))
                                    ((JObject)(kept[room.Name] ?? (kept[room.Name] = new JObject())))[day.ToString("yyyy-MM-dd")] = range["allot"];
                        Save();
                        return Answer(200, null, new JObject());
                    default:
                        return Answer(404, "Unknown method " + request.Method + " " + request.Path);
                }
            }
        }

        /// <summary>The property whose username and password the Basic authorization header carries.</summary>
        private JToken Authenticated(string authorization)
        {
            if (authorization == null || !authorization.StartsWith("Basic ")) return null;
            var pair = Encoding.UTF8.GetString(Convert.FromBase64String(authorization.Substring(6))).Split(new[] { ':' }, 2);
            return List("Properties").FirstOrDefault(p => (string)p["Username"] == pair[0] && pair.Length == 2 && (string)p["Password"] == pair[1]);
        }

        private static Response Answer(int status, string error, JObject data = null) =>
            Response.Json(new JObject { ["http_code"] = status, ["error_msg"] = error, ["data"] = data }, status);
    }
}
