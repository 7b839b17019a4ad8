// Stand-in for CASHWeb, the web service of the Cash bookkeeping program (stubs/CashWeb, 030 CashController): SOAP 1.1
// Authenticate (a token for 15 minutes), Import (debtors R0101, bookings R0301 and their removal R8504, Base64 XML
// "cash") and Export "0311P" (the open items R0311 per debtor and invoice, computed from the imported bookings).
// Data: Users {name: {Password, Administrations: {code: {Debiteuren, Mutaties}}}} (the Cash logins and
// administrations) and Tokens. See README.
using System;
using System.Globalization;
using System.Linq;
using System.Text;
using System.Xml.Linq;
using Newtonsoft.Json.Linq;

namespace ServersStandIn
{
    public class CashWeb : Service
    {
        public override int Port => 19105;

        private static readonly XNamespace Api = "https://www.cashweb.nl/?api/3.0";
        private static readonly XNamespace Soap = "http://schemas.xmlsoap.org/soap/envelope/";

        protected override Response Serve(Request request)
        {
            var call = XDocument.Parse(request.Body).Descendants(Soap + "Body").Elements().First();
            Func<string, string> field = name => (string)call.Element(Api + name);
            lock (Data)
            {
                var user = Data["Users"]?[field("user") ?? ""] as JObject;
                switch (call.Name.LocalName)
                {
                    case "Authenticate":
                        if (user == null || (string)user["Password"] != field("password"))
                            return Reply("AuthenticateResponse", 2, "Onjuiste gebruikersnaam of wachtwoord.");
                        var token = Guid.NewGuid().ToString("N");
                        var tokens = (JObject)(Data["Tokens"] ?? (Data["Tokens"] = new JObject()));
                        tokens[token] = new JObject { ["User"] = field("user"), ["Expires"] = DateTime.UtcNow.AddMinutes(15) };
                        Save();
                        return Reply("AuthenticateResponse", 1, "", new XElement(Api + "token", token));
                    case "Export":
                    case "Import":
                        var answer = call.Name.LocalName + "Response";
                        var given = Data["Tokens"]?[field("token") ?? ""];
                        if (given == null || (DateTime)given["Expires"] < DateTime.UtcNow || (string)given["User"] != field("user"))
                            return Reply(answer, 5, "Ongeldig of verlopen token.");
                        var code = (string)call.Element(Api + "administration")?.Element(Api + "admCode");
                        if (!(user["Administrations"]?[code ?? ""] is JObject administration))
                            return Reply(answer, call.Name.LocalName == "Export" ? 800 : 903, "Administratie " + code + " bestaat niet.");
                        return call.Name.LocalName == "Export" ? Export(administration, field("export")) : Import(administration, field("data"));
                }
                return Reply(call.Name.LocalName + "Response", 7, "Onbekende dienst.");
            }
        }

        private static Response Reply(string name, int code, string message, params XElement[] content) =>
            Response.Xml(new XElement(Soap + "Envelope", new XAttribute(XNamespace.Xmlns + "s", Soap), new XElement(Soap + "Body",
                new XElement(Api + name, new XElement(Api + "response", new XElement(Api + "code", code), new XElement(Api + "message", message)), content))).ToString());

        private static JArray List(JObject administration, string name) => (JArray)(administration[name] ?? (administration[name] = new JArray()));

        /// <summary>
        /// Applies one import as a whole: removals first (period, piece number, journal), then debtors (by number), then
        /// bookings; a booking on an unknown debtor or without ledger or whole-cent amount refuses the whole import.
        /// </summary>
        private Response Import(JObject administration, string data)
        {
            var cash = XDocument.Parse(Encoding.UTF8.GetString(Convert.FromBase64String(data))).Root;
            Func<XElement, string, string> f = (e, name) => ((string)e.Element(name))?.Trim();
            var bookings = List(administration, "Mutaties");
            var debtors = List(administration, "Debiteuren");
            var removed = bookings.Where(b => cash.Elements("R8504").Any(r => f(r, "F0301") == (string)b["F0301"] && f(r, "F0303") == (string)b["F0303"] && f(r, "F0901") == (string)b["F0901"])).ToList();
            var newDebtors = cash.Elements("R0101").Select(r => new JObject(r.Elements().Select(e => new JProperty(e.Name.LocalName, e.Value)))).ToList();
            var errors = new StringBuilder();
            var newBookings = new JArray();
            foreach (var r in cash.Elements("R0301"))
            {
                var relation = f(r, "F0101");
                if (!string.IsNullOrEmpty(relation) && !debtors.Concat(newDebtors).Any(d => (string)d["F0101"] == relation))
                    errors.AppendLine($"Stuk {f(r, "F0303")}: debiteur {relation} bestaat niet.");
                else if (string.IsNullOrEmpty(f(r, "F0201")) || !int.TryParse(f(r, "F0307"), out _))
                    errors.AppendLine($"Stuk {f(r, "F0303")}: grootboekrekening of bedrag ontbreekt.");
                else newBookings.Add(new JObject(r.Elements().Select(e => new JProperty(e.Name.LocalName, e.Value))));
            }
            if (errors.Length > 0)
                return Reply("ImportResponse", 901, "Import mislukt.", new XElement(Api + "transaction", new XElement(Api + "status", 3), new XElement(Api + "err", Convert.ToBase64String(Encoding.UTF8.GetBytes(errors.ToString())))));
            foreach (var b in removed) b.Remove();
            foreach (var d in newDebtors)
            {
                debtors.Where(o => (string)o["F0101"] == (string)d["F0101"]).ToList().ForEach(o => o.Remove());
                debtors.Add(d);
            }
            foreach (var b in newBookings) bookings.Add(b);
            Save();
            return Reply("ImportResponse", 1, $"{removed.Count} verwijderd, {newDebtors.Count} debiteuren, {newBookings.Count} boekingen.", new XElement(Api + "transaction", new XElement(Api + "status", 2), new XElement(Api + "err", "")));
        }

        /// <summary>
        /// "0311P": per debtor and invoice number, what is open on the account the invoice was booked on (the first booking
        /// that names the invoice): the sum of the bookings with that invoice number there, in Cash's "1234,50" form.
        /// </summary>
        private static Response Export(JObject administration, string export)
        {
            if (export != "0311P") return Reply("ExportResponse", 800, "Onbekende export " + export + ".");
            var bookings = List(administration, "Mutaties").Where(b => !string.IsNullOrEmpty((string)b["F0309"]) && !string.IsNullOrEmpty((string)b["F0101"])).ToList();
            var items = bookings.GroupBy(b => new { Debtor = (string)b["F0101"], Invoice = (string)b["F0309"] }).Select(g =>
            {
                var account = (string)g.First()["F0201"];
                var open = g.Where(b => (string)b["F0201"] == account).Sum(b => int.Parse((string)b["F0307"])) / 100m;
                return new XElement("R0311", new XElement("F0101", g.Key.Debtor), new XElement("F0309", g.Key.Invoice),
                    new XElement("F0311", open < 0 ? "C" : "D"), new XElement("F0320", open.ToString("0.00", CultureInfo.GetCultureInfo("nl-NL"))));
            });
            var xml = new XDeclaration("1.0", "utf-8", null) + Environment.NewLine + new XElement("cash", items);
            return Reply("ExportResponse", 1, "", new XElement(Api + "exportResult", xml));
        }
    }
}
