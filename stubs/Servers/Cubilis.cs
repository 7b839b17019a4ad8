// Stand-in for the Cubilis channel manager's PMS interface (OTA 2003/05 XML posted to /plugins/pms_ota/*.aspx), the
// four calls of 021's CubilisHelperController: the room list with its rate plans, availability/rates/restrictions
// (kept per day), the reservations waiting to be fetched, and their confirmation. Data: "hotels", each
// { id, password, rooms: [{ id, name, rateplans: [{ id, name }] }], reservations: [...] } as a try puts them there;
// what is sent is kept under the hotel ("availability", "rates", "restrictions"). A wrong ID or password, or a room
// the hotel does not have, is answered with an Errors element, which the program checks for.
using System;
using System.Linq;
using System.Xml.Linq;
using Newtonsoft.Json.Linq;

namespace ServersStandIn
{
    public class Cubilis : Service
    {
        private static readonly XNamespace Ota = "http://www.opentravel.org/OTA/2003/05";

        public override int Port => 19140;

        protected override Response Serve(Request request)
        {
            var body = XDocument.Parse(request.Body).Root;
            var requestor = body.Descendants(Ota + "RequestorID").FirstOrDefault();
            lock (Data)
            {
                var hotel = List("hotels").OfType<JObject>().FirstOrDefault(h => (string)h["id"] == (string)requestor?.Attribute("ID")
                    && (string)h["password"] == (string)requestor?.Attribute("MessagePassword"));
                var name = request.Path.Substring(request.Path.LastIndexOf('/') + 1).ToLowerInvariant();
                if (hotel == null) return Error(body.Name.LocalName.Replace("RQ", "RS"), "Authentication failed for " + (string)requestor?.Attribute("ID"));
                switch (name)
                {
                    case "accommodations.aspx": return RoomList(hotel);
                    case "set_availability.aspx": return SetAvailability(hotel, body);
                    case "reservations.aspx": return Reservations(hotel);
                    case "confirmreservations.aspx": return Confirm(hotel, body);
                    default: return new Response(404, "unknown: " + name);
                }
            }
        }

        private static Response Xml(XElement root) => Response.Xml(new XDocument(new XDeclaration("1.0", "utf-8", null), root).ToString());

        private static Response Error(string root, string text) =>
            Xml(new XElement(Ota + root, new XElement(Ota + "Errors", new XElement(Ota + "Error", new XAttribute("Type", "3"), text))));

        private static Response RoomList(JObject hotel) =>
            Xml(new XElement(Ota + "OTA_HotelRoomListRS", new XElement(Ota + "Success"),
                new XElement(Ota + "HotelRoomLists", new XElement(Ota + "HotelRoomList", new XElement(Ota + "RoomStays",
                    ((JArray)hotel["rooms"] ?? new JArray()).Select(room => new XElement(Ota + "RoomStay",
                        new XElement(Ota + "RoomTypes", new XElement(Ota + "RoomType", new XAttribute("RoomID", (string)room["id"]),
                            new XElement(Ota + "RoomDescription", new XAttribute("Name", (string)room["name"] ?? "")))),
                        new XElement(Ota + "RatePlans", ((JArray)room["rateplans"] ?? new JArray()).Select(plan => new XElement(Ota + "RatePlan",
                            new XAttribute("RatePlanID", (string)plan["id"]), new XAttribute("RatePlanName", (string)plan["name"] ?? "")))))))))));

        /// <summary>Keeps each message's booking limit, rate and restrictions for every night from Start up to End.</summary>
        private Response SetAvailability(JObject hotel, XElement body)
        {
            var messages = body.Descendants(Ota + "AvailStatusMessage").ToList();
            var rooms = ((JArray)hotel["rooms"] ?? new JArray()).Select(r => (string)r["id"]).ToList();
            var unknown = messages.Select(m => (string)m.Element(Ota + "StatusApplicationControl").Attribute("InvCode")).FirstOrDefault(c => !rooms.Contains(c));
            if (unknown != null) return Error("OTA_HotelAvailNotifRS", "Unknown room " + unknown);
            foreach (var message in messages)
            {
                var control = message.Element(Ota + "StatusApplicationControl");
                var room = (string)control.Attribute("InvCode");
                var key = room + "/" + ((string)control.Attribute("RatePlanID") ?? "");
                var rate = (string)message.Descendants(Ota + "BestAvailableRate").FirstOrDefault()?.Attribute("Amount");
                var status = (string)message.Element(Ota + "RestrictionStatus")?.Attribute("Status");
                for (var day = DateTime.Parse((string)control.Attribute("Start")); day < DateTime.Parse((string)control.Attribute("End")); day = day.AddDays(1))
                {
                    var date = day.ToString("yyyy-MM-dd");
                    if (message.Attribute("BookingLimit") != null) Section(hotel, "availability", key)[date] = (string)message.Attribute("BookingLimit");
                    if (rate != null) Section(hotel, "rates", key)[date] = rate;
                    if (status != null)
                        Section(hotel, "restrictions", key)[date] = new JObject(new JProperty("status", status), new JProperty("lengthsOfStay",
                            new JArray(message.Descendants(Ota + "LengthOfStay").Select(l => (string)l.Attribute("MinMaxMessageType") + " " + (string)l.Attribute("Time")))));
                }
            }
            Save();
            return Xml(new XElement(Ota + "OTA_HotelAvailNotifRS", new XElement(Ota + "Success")));
        }

        private static JObject Section(JObject hotel, string name, string key)
        {
            var section = (JObject)(hotel[name] ?? (hotel[name] = new JObject()));
            return (JObject)(section[key] ?? (section[key] = new JObject()));
        }

        /// <summary>The reservations not yet confirmed, as OTA_HotelResRS.</summary>
        private static Response Reservations(JObject hotel)
        {
            var waiting = ((JArray)hotel["reservations"] ?? new JArray()).OfType<JObject>().Where(r => r["confirmed"] == null);
            return Xml(new XElement(Ota + "OTA_HotelResRS", new XElement(Ota + "Success"), new XElement(Ota + "HotelReservations", waiting.Select(r =>
            {
                var stays = ((JArray)r["rooms"] ?? new JArray()).OfType<JObject>().ToList();
                var nights = stays.SelectMany(s => s["nights"].Select(n => (DateTime)n["date"])).ToList();
                var total = stays.Sum(s => s["nights"].Sum(n => (decimal)n["amount"]));
                return new XElement(Ota + "HotelReservation", new XAttribute("CreatorID", (string)r["id"]),
                    new XAttribute("CreateDateTime", ((DateTime?)r["created"] ?? DateTime.Now).ToString("s")), new XAttribute("ResStatus", (string)r["status"] ?? "New"),
                    new XElement(Ota + "RoomStays", stays.Select(s => new XElement(Ota + "RoomStay",
                        new XElement(Ota + "RoomTypes", new XElement(Ota + "RoomType", new XAttribute("RoomID", (string)s["roomId"]),
                            new XElement(Ota + "RoomDescription", new XAttribute("Name", RoomName(hotel, (string)s["roomId"]))))),
                        new XElement(Ota + "RatePlans", s["nights"].Select(n => new XElement(Ota + "RatePlan", new XAttribute("RatePlanID", (string)s["ratePlanId"] ?? "0"),
                            new XAttribute("EffectiveDate", ((DateTime)n["date"]).ToString("yyyy-MM-dd")),
                            new XElement(Ota + "AdditionalDetails", new XElement(Ota + "AdditionalDetail", new XAttribute("Amount", Amount((decimal)n["amount"]))))))),
                        new XElement(Ota + "GuestCounts", new XElement(Ota + "GuestCount", new XAttribute("Count", (int?)s["guests"] ?? 1))),
                        new XElement(Ota + "Total", new XAttribute("AmountAfterTax", Amount(s["nights"].Sum(n => (decimal)n["amount"]))), new XAttribute("CurrencyCode", "EUR")),
                        new XElement(Ota + "Comments")))),
                    new XElement(Ota + "ResGlobalInfo",
                        new XElement(Ota + "Comments", r["comment"] == null ? null : new XElement(Ota + "Comment", new XAttribute("GuestViewable", "true"), new XElement(Ota + "Text", (string)r["comment"]))),
                        new XElement(Ota + "TimeSpan", new XAttribute("Start", nights.Min().ToString("yyyy-MM-dd")), new XAttribute("End", nights.Max().AddDays(1).ToString("yyyy-MM-dd"))),
                        new XElement(Ota + "Total", new XAttribute("AmountAfterTax", Amount(total)), new XAttribute("CurrencyCode", "EUR")),
                        new XElement(Ota + "Profiles", new XElement(Ota + "ProfileInfo", new XElement(Ota + "Profile",
                            new XElement(Ota + "PersonName", new XElement(Ota + "GivenName", (string)r["givenName"]), new XElement(Ota + "Surname", (string)r["surname"])),
                            new XElement(Ota + "Email", (string)r["email"]),
                            new XElement(Ota + "Telephone", new XAttribute("PhoneNumber", (string)r["phone"] ?? "")),
                            new XElement(Ota + "Address", new XElement(Ota + "AddressLine", (string)r["address"]), new XElement(Ota + "CityName", (string)r["city"]),
                                new XElement(Ota + "PostalCode", (string)r["postalCode"]), new XElement(Ota + "CountryName", (string)r["country"] ?? ""))))),
                        new XElement(Ota + "HotelReservationIDs", new XElement(Ota + "HotelReservationID", new XAttribute("ResID_Value", (string)r["id"])))));
            }))));
        }

        private static string RoomName(JObject hotel, string id) =>
            (string)((JArray)hotel["rooms"] ?? new JArray()).FirstOrDefault(room => (string)room["id"] == id)?["name"] ?? id;

        private static string Amount(decimal value) => value.ToString("0.00", System.Globalization.CultureInfo.InvariantCulture);

        /// <summary>Marks the confirmed reservation IDs, which are then no longer offered.</summary>
        private Response Confirm(JObject hotel, XElement body)
        {
            var ids = body.Descendants(Ota + "HotelReservationID").Select(i => (string)i.Attribute("ResID_Value")).ToList();
            foreach (var reservation in ((JArray)hotel["reservations"] ?? new JArray()).OfType<JObject>().Where(r => ids.Contains((string)r["id"])))
                reservation["confirmed"] = DateTime.Now.ToString("s");
            Save();
            return Xml(new XElement(Ota + "OTA_NotifReportRS", new XElement(Ota + "Success")));
        }
    }
}
