// Stand-in for SmartHOTEL's OTA XML interface (a channel manager; not to be had here), for 011's SmartHotelController:
// every message is POSTed to the settings' SmartHotelUrl, named by its root element, the hotel by the HotelCode it
// carries. Data: "Hotels", each {HotelCode, GuestRooms, RatePlans, HotelServices: the OTA elements of its descriptive
// info as XML text, Reservations: [{Xml: a HotelReservation element, Delivered}]} and what it is sent, kept per hotel:
// Availability, Rates and Restrictions (the Inventory, RateAmountMessage and RuleMessage elements as JSON, with the time
// received).
// A read gives the reservations not yet delivered; a Commit of one (by its UniqueID) marks it delivered.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml.Linq;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace ServersStandIn
{
    public class SmartHotel : Service
    {
        public override int Port => 19147;

        protected override Response Serve(Request request)
        {
            var message = XElement.Parse(request.Body);
            var name = message.Name.LocalName;
            var reply = name == "OTA_ReadRQ" ? "OTA_ResRetrieveRS" : name.Replace("RQ", "RS");
            var code = message.Descendants().Attributes("HotelCode").Select(a => a.Value).FirstOrDefault();
            lock (Data)
            {
                var hotel = List("Hotels").FirstOrDefault(h => (string)h["HotelCode"] == code);
                if (hotel == null) return Error(reply, "Unknown hotel code '" + code + "'");
                var reservations = (JArray)(hotel["Reservations"] ?? (hotel["Reservations"] = new JArray()));
                switch (name)
                {
                    case "OTA_ReadRQ":
                        return Reply(reply, new XElement("ReservationsList",
                            reservations.Where(r => !(bool?)r["Delivered"] ?? true).Select(r => XElement.Parse((string)r["Xml"]))));
                    case "OTA_HotelResModifyRQ":
                        var modify = message.Descendants("HotelResModify").First();
                        var id = modify.Descendants("HotelReservationID").Where(i => (string)i.Attribute("ResID_Type") == "14")
                            .Select(i => (string)i.Attribute("ResID_Value")).FirstOrDefault();
                        var reservation = reservations.FirstOrDefault(r => (string)XElement.Parse((string)r["Xml"]).Element("UniqueID")?.Attribute("ID") == id);
                        if ((string)modify.Attribute("ResStatus") != "Commit") return Error(reply, "Only a Commit of a reservation is taken");
                        if (reservation == null) return Error(reply, "Unknown reservation '" + id + "'");
                        reservation["Delivered"] = true;
                        Save();
                        return Reply(reply);
                    case "OTA_HotelDescriptiveInfoRQ":
                        return Reply(reply, new XElement("HotelDescriptiveContents", new XElement("HotelDescriptiveContent", new XAttribute("HotelCode", code),
                            new XElement("FacilityInfo", Part(hotel, "GuestRooms"), Part(hotel, "RatePlans")),
                            new XElement("TPA_Extensions", new XElement("HotelInfo", Part(hotel, "HotelServices"))))));
                    case "OTA_HotelRatePlanRQ":
                        return Reply(reply, Part(hotel, "RatePlans"));
                    case "OTA_HotelInvCountNotifRQ":
                        return Keep(hotel, "Availability", message.Descendants("Inventory"), reply);
                    case "OTA_HotelRateAmountNotifRQ":
                        return Keep(hotel, "Rates", message.Descendants("RateAmountMessage"), reply);
                    case "OTA_HotelBookingRuleNotifRQ":
                        return Keep(hotel, "Restrictions", message.Descendants("RuleMessage"), reply);
                    default:
                        return Error(reply, "Unknown message " + name);
                }
            }
        }

        private Response Keep(JToken hotel, string list, IEnumerable<XElement> messages, string reply)
        {
            var kept = (JArray)(hotel[list] ?? (hotel[list] = new JArray()));
            foreach (var element in messages)
            {
                var entry = JObject.Parse(JsonConvert.SerializeXNode(element, Formatting.None, true));
                entry["Received"] = DateTime.Now.ToString("s");
                kept.Add(entry);
            }
            Save();
            return Reply(reply);
        }

        private static XElement Part(JToken hotel, string name) => hotel[name] == null ? null : XElement.Parse((string)hotel[name]);

        private static Response Reply(string name, params XElement[] content) =>
            Response.Xml(new XElement(name, new XAttribute("TimeStamp", DateTime.UtcNow.ToString("s")), new XElement("Success"), content).ToString());

        private static Response Error(string name, string text) =>
            Response.Xml(new XElement(name, new XElement("Errors", new XElement("Error", new XAttribute("Type", "3"), text))).ToString());
    }
}
