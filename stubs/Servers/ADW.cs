// Stand-in for the ADW registration-form service that the Talrora plug-in's "Export Veltetro" (020
// frmExportVeltetro2) posts to (the setting PostUrl, with the MC number, user name and password in its query): it
// keeps each registration sheet (meldeblatt) of the posted gemeinde XML under its number, a later post of the same
// number replacing it, and answers <answer><error text="OK" .../></answer>. Data: "accounts", each { mcnummer,
// benutzername, kennwort }; the sheets are kept under the account. A wrong login, or a sheet without number or guests,
// is answered with the reason in the text, which the program shows. Thaler (Thaler.cs) is the same service for
// another region.
using System;
using System.Linq;
using System.Xml.Linq;
using Newtonsoft.Json.Linq;

namespace ServersStandIn
{
    public class ADW : Service
    {
        public override int Port => 19144;

        /// <summary>The query's login fields, in the order of the account's fields.</summary>
        protected virtual string[] Login => new[] { "mcnummer", "benutzername", "kennwort" };

        protected override Response Serve(Request request)
        {
            var gemeinde = XDocument.Parse(request.Body).Root;
            lock (Data)
            {
                var account = List("accounts").OfType<JObject>().FirstOrDefault(a => Login.All(field => (string)a[field] == request.Query[field]));
                var sheets = gemeinde.Descendants().Where(e => e.Name.LocalName == "meldeblatt").ToList();
                if (account == null) return Answer(gemeinde, null, "Anmeldung fehlgeschlagen: " + Login[0] + " " + request.Query[Login[0]]);
                if (sheets.Count == 0) return Answer(gemeinde, null, "Kein Meldeblatt");
                var kept = (JArray)(account["meldeblaetter"] ?? (account["meldeblaetter"] = new JArray()));
                var answers = sheets.Select(sheet =>
                {
                    var number = Field(sheet, "mblattnr");
                    if (string.IsNullOrWhiteSpace(number)) return Error(gemeinde, sheet, "Meldeblattnummer fehlt");
                    if (!sheet.Descendants().Any(e => e.Name.LocalName == "gast")) return Error(gemeinde, sheet, "Keine Gaeste");
                    kept.Where(k => (string)k["mblattnr"] == number).ToList().ForEach(k => k.Remove());
                    kept.Add(new JObject(new JProperty("mblattnr", number), new JProperty("betriebnr", Field(sheet.Parent, "betriebnr")),
                        new JProperty("oestat", Field(gemeinde, "oestat")), new JProperty("received", DateTime.Now.ToString("s")), new JProperty("xml", sheet.ToString())));
                    return Error(gemeinde, sheet, "OK");
                }).ToList();
                Save();
                return Response.Xml(new XElement("answer", answers).ToString());
            }
        }

        /// <summary>An attribute or child element of that name (the serializer may write either).</summary>
        private static string Field(XElement element, string name) =>
            (string)element?.Attribute(name) ?? (string)element?.Elements().FirstOrDefault(e => e.Name.LocalName == name);

        private static XElement Error(XElement gemeinde, XElement sheet, string text) =>
            new XElement("error", new XAttribute("oestat", Field(gemeinde, "oestat") ?? ""), new XAttribute("betriebnr", Field(sheet?.Parent, "betriebnr") ?? ""),
                new XAttribute("mblattnr", Field(sheet, "mblattnr") ?? ""), new XAttribute("code", text == "OK" ? "0" : "1"), new XAttribute("text", text));

        private static Response Answer(XElement gemeinde, XElement sheet, string text) => Response.Xml(new XElement("answer", Error(gemeinde, sheet, text)).ToString());
    }
}
