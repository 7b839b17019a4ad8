// Stand-in for the CAT Control Systems card server (a device; 005 CatControlSystemsController, frmCatControl, the
// settings' CatUrl): XML messages POSTed with a bearer token. <select><cardtype/> lists the card types of Data
// "cardtypes" (written with a barcode and a fixed-key type when the file has none); <select><card/> with a condition
// reads a card of Data "cards"; <insert> records a new card under the next card number; <update> changes the card of
// its condition. An unknown card or card type, or an end date before the begin date, is answered with an error.
using System;
using System.Globalization;
using System.Linq;
using System.Xml.Linq;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace ServersStandIn
{
    public class CatControl : Service
    {
        public override int Port => 19131;

        protected override Response Serve(Request request)
        {
            if (!(request.Headers["Authorization"] ?? "").StartsWith("Bearer ")) return new Response(401, "Unauthorized");
            var message = XDocument.Parse(request.Body).Root;
            var select = message.Element("select");
            var insert = message.Element("insert");
            var update = message.Element("update");
            lock (Data)
            {
                if (select?.Element("cardtype") != null)
                    return Result(new XElement("commandresult", CardTypes().Select(t => JsonConvert.DeserializeXNode(t.ToString(), "cardtype").Root)));
                var command = select ?? insert ?? update;
                var cardnr = (string)command?.Element("condition")?.Element("cardnr");
                var stored = List("cards").OfType<JObject>().FirstOrDefault(c => (string)c["cardnr"] == cardnr);
                if (select?.Element("card") != null)
                    return stored == null ? Error(1, "Kaart " + cardnr + " niet gevonden") : Result(new XElement("commandresult", ToXml(stored)));
                var card = command?.Element("card");
                if (card == null || (update != null && stored == null)) return Error(1, "Kaart " + cardnr + " niet gevonden");
                var problem = Check(card);
                if (problem != null) return Error(2, problem);
                var sent = JObject.Parse(JsonConvert.SerializeXNode(card, Formatting.None, true));
                if (insert != null)
                {
                    sent["cardnr"] = (List("cards").Select(c => (int?)c["cardnr"]).Max() ?? 1000) + 1;
                    sent["blocked"] = "false";
                    List("cards").Add(sent);
                }
                else
                {
                    sent["cardnr"] = stored["cardnr"];
                    sent["blocked"] = stored["blocked"];
                    stored.Replace(sent);
                }
                sent["received"] = DateTime.Now.ToString("s");
                Save();
                return Result(new XElement("commandresult", ToXml(sent)));
            }
        }

        private JArray CardTypes()
        {
            if (List("cardtypes").Count == 0)
            {
                Data["cardtypes"] = JArray.Parse("[{id:'1',description:'Barcode',type:'1',fixedkey:'false'},{id:'4',description:'NFC-pas',type:'4',fixedkey:'true'}]");
                Save();
            }
            return List("cardtypes");
        }

        private string Check(XElement card)
        {
            if (!CardTypes().Any(t => (string)t["id"] == (string)card.Element("cardtypeid"))) return "Onbekend kaarttype " + (string)card.Element("cardtypeid");
            DateTime Date(string name) => DateTime.ParseExact((string)card.Element(name), "dd-MM-yyyy", CultureInfo.InvariantCulture);
            return Date("enddate") < Date("begindate") ? "Einddatum ligt voor de begindatum" : null;
        }

        private static XElement ToXml(JObject card) => JsonConvert.DeserializeXNode(card.ToString(), "card").Root;

        private static Response Result(XElement commandresult) => Response.Xml(new XElement("result", commandresult).ToString());

        private static Response Error(int id, string text) =>
            Result(new XElement("commandresult", new XElement("error", new XElement("id", id), new XElement("message", text))));
    }
}
