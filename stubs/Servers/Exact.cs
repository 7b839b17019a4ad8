// Stand-in for Exact Online (stubs/ExactOnline.Client, 030 ExactController, 016 frmSnelStartSync): the OAuth2 sign-in
// (authorize page and token), the OData entity sets the sync reads and writes in a division (GL accounts, accounts,
// sales entries and their lines, cash entries, VAT codes), the receivables list computed from the sales entries and
// the match sets, and the XML upload of match sets; every call counts against a minutely rate limit, as Exact's does.
// Data: Apps {client id: {Secret, RedirectUri}} (the app centre's registrations), CurrentDivision, Divisions
// {number: {GLAccounts, VATCodes, ...}} (the administrations), and what the program posts. See README.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text.RegularExpressions;
using System.Xml.Linq;
using Newtonsoft.Json.Linq;

namespace ServersStandIn
{
    public class Exact : Service
    {
        public override int Port => 19104;

        private const int PageSize = 60;
        private const int MinutelyLimit = 60;
        private readonly Dictionary<string, KeyValuePair<long, int>> _calls = new Dictionary<string, KeyValuePair<long, int>>();

        // entity set path -> (list in the division, key property)
        private static readonly Dictionary<string, string[]> Sets = new Dictionary<string, string[]>(StringComparer.OrdinalIgnoreCase)
        {
            ["financial/GLAccounts"] = new[] { "GLAccounts", "ID" },
            ["crm/Accounts"] = new[] { "Accounts", "ID" },
            ["salesentry/SalesEntries"] = new[] { "SalesEntries", "EntryID" },
            ["salesentry/SalesEntryLines"] = new[] { "SalesEntryLines", "ID" },
            ["financialtransaction/CashEntries"] = new[] { "CashEntries", "EntryID" },
            ["vat/VATCodes"] = new[] { "VATCodes", "ID" },
            ["read/financial/ReceivablesList"] = new[] { "ReceivablesList", "HID" },
        };

        protected override Response Serve(Request request)
        {
            lock (Data)
            {
                if (request.Path == "/api/oauth2/auth") return Authorize(request);
                if (request.Path == "/api/oauth2/token") return Token(request);
                var bearer = (request.Headers["Authorization"] ?? "").Replace("Bearer ", "");
                var token = Data["Tokens"]?[bearer];
                if (token == null || (DateTime)token["Expires"] < DateTime.UtcNow)
                    return Error(401, "Unauthorized: het toegangstoken is ongeldig of verlopen.");
                var clientId = (string)token["ClientId"];
                if (request.Path == "/api/v1/current/Me")
                    return Limited(clientId, "me", () => Response.Json(new JObject { ["d"] = new JObject { ["results"] = new JArray(new JObject { ["CurrentDivision"] = Data["CurrentDivision"] }) } }));
                var m = Regex.Match(request.Path, @"^/api/v1/(\d+)/(.+)$");
                var number = m.Success ? m.Groups[1].Value : request.Query["_Division_"];
                var division = number == null ? null : Data["Divisions"]?[number] as JObject;
                if (division == null) return Error(403, "Forbidden: geen toegang tot divisie " + number + ".");
                return Limited(clientId, number, () =>
                {
                    var response = request.Path.StartsWith("/docs/XMLUpload.aspx") && request.Query["Topic"] == "MatchSets"
                        ? MatchSets(division, request.Body)
                        : m.Success ? OData(division, request, m.Groups[2].Value) : Error(404, "Onbekend adres " + request.Path);
                    if (request.Method != "GET") Save();
                    return response;
                });
            }
        }

        // ---- sign-in ----

        /// <summary>The sign-in page: the user is signed in here, so it sends the browser back to the app's address with a code.</summary>
        private Response Authorize(Request request)
        {
            // No login or consent page is shown: a code is issued at once for any registered app
            // whose redirect address fits. Exact first has the user log in and grant access.
            var clientId = request.Query["client_id"];
            var app = Data["Apps"]?[clientId ?? ""];
            var redirect = request.Query["redirect_uri"];
            if (app == null) return new Response(400, "Onbekende app (client_id " + clientId + ").");
            if (app["RedirectUri"] != null && (string)app["RedirectUri"] != redirect) return new Response(400, "De redirect_uri hoort niet bij deze app.");
            foreach (var old in Codes().Properties().Where(p => (DateTime)p.Value["Expires"] < DateTime.UtcNow).ToList()) old.Remove();
            var code = Guid.NewGuid().ToString("N");
            Codes()[code] = new JObject { ["ClientId"] = clientId, ["RedirectUri"] = redirect, ["Expires"] = DateTime.UtcNow.AddMinutes(10) };
            Save();
            var response = new Response(302, "");
            response.Headers["Location"] = redirect + (redirect.Contains("?") ? "&" : "?") + "code=" + Uri.EscapeDataString(code);
            return response;
        }

        private JObject Codes() => (JObject)(Data["Codes"] ?? (Data["Codes"] = new JObject()));

        /// <summary>An access token (10 minutes) and a refresh token for a code, or for the last refresh token.</summary>
        private Response Token(Request request)
        {
            var form = System.Web.HttpUtility.ParseQueryString(request.Body);
            var app = Data["Apps"]?[form["client_id"] ?? ""];
            if (app == null || (string)app["Secret"] != form["client_secret"]) return Response.Json(new JObject { ["error"] = "invalid_client" }, 400);
            var refreshTokens = (JObject)(Data["RefreshTokens"] ?? (Data["RefreshTokens"] = new JObject()));
            if (form["grant_type"] == "authorization_code")
            {
                var code = Codes()[form["code"] ?? ""];
                Codes().Remove(form["code"] ?? "");
                if (code == null || (string)code["ClientId"] != form["client_id"] || (string)code["RedirectUri"] != form["redirect_uri"] || (DateTime)code["Expires"] < DateTime.UtcNow)
                    return Response.Json(new JObject { ["error"] = "invalid_grant" }, 400);
            }
            else if (form["grant_type"] != "refresh_token" || (string)refreshTokens[form["refresh_token"] ?? ""] != form["client_id"])
                return Response.Json(new JObject { ["error"] = "invalid_grant" }, 400);
            else refreshTokens.Remove(form["refresh_token"]);
            var tokens = (JObject)(Data["Tokens"] ?? (Data["Tokens"] = new JObject()));
            foreach (var old in tokens.Properties().Where(p => (DateTime)p.Value["Expires"] < DateTime.UtcNow).ToList()) old.Remove();
            var access = Guid.NewGuid().ToString("N");
            var refresh = Guid.NewGuid().ToString("N");
            tokens[access] = new JObject { ["ClientId"] = form["client_id"], ["Expires"] = DateTime.UtcNow.AddSeconds(600) };
            // Refresh tokens are stored without an expiry, so a refresh token works here for as
            // long as it has not been used. Exact's refresh tokens lapse after 30 days.
            refreshTokens[refresh] = form["client_id"];
            Save();
            return Response.Json(new JObject { ["access_token"] = access, ["token_type"] = "bearer", ["expires_in"] = "600", ["refresh_token"] = refresh });
        }

        /// <summary>At most MinutelyLimit calls a minute per app and division; the headers tell what is left and when the minute ends.</summary>
        private Response Limited(string clientId, string division, Func<Response> call)
        {
            var minute = DateTimeOffset.UtcNow.ToUnixTimeSeconds() / 60;
            var key = clientId + "/" + division;
            var count = _calls.TryGetValue(key, out var seen) && seen.Key == minute ? seen.Value + 1 : 1;
            _calls[key] = new KeyValuePair<long, int>(minute, count);
            // Only the per-minute limit is kept here. Exact also counts calls per day for each app
            // and division and sends daily X-RateLimit-Limit, X-RateLimit-Remaining and
            // X-RateLimit-Reset headers, which this stub neither enforces nor sends.
            var response = count > MinutelyLimit ? Error(429, "Too many requests: het aantal aanroepen per minuut is bereikt.") : call();
            response.Headers["X-RateLimit-Minutely-Limit"] = MinutelyLimit.ToString();
            response.Headers["X-RateLimit-Minutely-Remaining"] = Math.Max(0, MinutelyLimit - count).ToString();
            response.Headers["X-RateLimit-Minutely-Reset"] = ((minute + 1) * 60000).ToString();
            return response;
        }

        private static Response Error(int status, string message) =>
            Response.Json(new JObject { ["error"] = new JObject { ["code"] = "", ["message"] = new JObject { ["lang"] = "", ["value"] = message } } }, status);

        private static Response NotFound(string set) => Error(404, "Resource not found for the segment '" + set.Split('/').Last() + "'.");

        // ---- OData ----

        private Response OData(JObject division, Request request, string path)
        {
            var m = Regex.Match(path, @"^(.+?)(?:\(guid'([^']*)'\))?(/\$count)?$");
            var setPath = m.Groups[1].Value;
            if (!Sets.TryGetValue(setPath, out var set)) return Error(404, "Onbekende entiteit " + setPath);
            var key = m.Groups[2].Success ? m.Groups[2].Value : null;
            var rows = Rows(division, set[0]);
            Func<JObject> find = () => rows.FirstOrDefault(r => string.Equals((string)r[set[1]], key, StringComparison.OrdinalIgnoreCase));
            switch (request.Method)
            {
                case "GET":
                    if (key != null) return find() is JObject one ? Response.Json(new JObject { ["d"] = Select(one, request.Query["$select"]) }) : NotFound(setPath);
                    var filter = request.Query["$filter"];
                    var found = rows.Where(r => Matches(r, filter)).ToList();
                    if (m.Groups[3].Success) return new Response(200, found.Count.ToString());
                    var skip = int.TryParse(request.Query["$skip"], out var s) ? s : 0;
                    var top = int.TryParse(request.Query["$top"], out var t) ? Math.Min(t, PageSize) : PageSize;
                    var page = new JObject { ["results"] = new JArray(found.Skip(skip).Take(top).Select(r => Select(r, request.Query["$select"]))) };
                    if (found.Count > skip + top)
                    {
                        var query = request.Query.AllKeys.Where(k => k != "$skip").Select(k => k + "=" + Uri.EscapeDataString(request.Query[k]));
                        page["__next"] = "http://" + request.Headers["Host"] + request.Path + "?" + string.Join("&", query.Concat(new[] { "$skip=" + (skip + top) }));
                    }
                    return Response.Json(new JObject { ["d"] = page });
                case "POST":
                    var row = JObject.Parse(request.Body);
                    var refused = Insert(division, set[0], row);
                    return refused != null ? Error(400, refused) : Response.Json(new JObject { ["d"] = row }, 201);
                case "PUT":
                    var target = find();
                    if (target == null) return NotFound(setPath);
                    var change = JObject.Parse(request.Body);
                    change.Remove(set[1]);
                    change.Remove("SalesEntryLines");
                    // Of the changed fields, only a line's GL account is checked before merging.
                    // The rest of the body is merged as sent, without the field checks Exact makes
                    // on an update.
                    if (set[0] == "SalesEntryLines" && change["GLAccount"] != null && !Exists(division, "GLAccounts", change["GLAccount"]))
                        return Error(400, "Grootboekrekening " + change["GLAccount"] + " bestaat niet.");
                    target.Merge(change);
                    return new Response(204, "");
                case "DELETE":
                    var gone = find();
                    if (gone == null) return NotFound(setPath);
                    gone.Remove();
                    return new Response(204, "");
            }
            return Error(405, "Niet toegestaan");
        }

        /// <summary>The stored rows of a set; the lines of all sales entries, or the receivables computed from them.</summary>
        private static List<JObject> Rows(JObject division, string name)
        {
            if (name == "SalesEntryLines")
                return Entries(division).SelectMany(e => ((JArray)(e["SalesEntryLines"] ?? (e["SalesEntryLines"] = new JArray()))).Cast<JObject>()).ToList();
            if (name == "ReceivablesList")
                return Entries(division).Select((e, i) => new JObject
                {
                    ["HID"] = i + 1, ["AccountId"] = e["Customer"], ["Amount"] = Open(division, e), ["InvoiceNumber"] = e["InvoiceNumber"],
                    ["Description"] = e["Description"], ["EntryNumber"] = e["EntryNumber"], ["JournalCode"] = e["Journal"],
                }).Where(r => (decimal)r["Amount"] != 0).ToList();
            if (name == "SalesEntries")
                foreach (var e in Entries(division)) e["AmountDC"] = e["AmountFC"] = Amount(e);
            return List(division, name).Cast<JObject>().ToList();
        }

        private static JArray List(JObject division, string name) => (JArray)(division[name] ?? (division[name] = new JArray()));

        private static IEnumerable<JObject> Entries(JObject division) => List(division, "SalesEntries").Cast<JObject>();

        /// <summary>An entry's amount is that of its lines with their VAT, as Exact books it.</summary>
        private static decimal Amount(JObject entry) =>
            ((JArray)entry["SalesEntryLines"] ?? new JArray()).Sum(l => ((decimal?)l["AmountDC"] ?? 0) + ((decimal?)l["VATAmountDC"] ?? 0));

        /// <summary>What is still open of a sales entry: its amount less what match sets took off it.</summary>
        private static decimal Open(JObject division, JObject entry) =>
            Amount(entry) - List(division, "Matches").SelectMany(s => s["Lines"]).Where(l => (string)l["EntryID"] == (string)entry["EntryID"]).Sum(l => (decimal)l["Amount"]);

        private static bool Exists(JObject division, string set, JToken id) =>
            id != null && List(division, set).Any(r => string.Equals((string)r["ID"], (string)id, StringComparison.OrdinalIgnoreCase));

        /// <summary>"A eq guid'x' and B eq 'y' and C eq 5", with or without brackets and with + for spaces.</summary>
        private static bool Matches(JObject row, string filter)
        {
            if (string.IsNullOrWhiteSpace(filter)) return true;
            // Only clauses of the form field eq value joined by and are understood. A clause with
            // any other operator, or joined by or, makes the row not match. Exact's OData service
            // evaluates the other operators and functions as well.
            foreach (var part in Regex.Split(filter.Replace('+', ' ').Replace("(", "").Replace(")", ""), @"\s+and\s+", RegexOptions.IgnoreCase))
            {
                var c = Regex.Match(part.Trim(), @"^(\w+)\s+eq\s+(?:guid)?'?([^']*)'?$", RegexOptions.IgnoreCase);
                if (!c.Success) return false;
                var value = row[c.Groups[1].Value];
                if (value == null || !string.Equals(value.Type == JTokenType.Float ? ((decimal)value).ToString(CultureInfo.InvariantCulture) : (string)value, c.Groups[2].Value, StringComparison.OrdinalIgnoreCase))
                    return false;
            }
            return true;
        }

        private static JObject Select(JObject row, string select)
        {
            if (string.IsNullOrWhiteSpace(select)) return row;
            var result = new JObject();
            foreach (var field in select.Split(',').Select(f => f.Trim()).Distinct())
                if (row[field] != null) result[field] = row[field];
            return result;
        }

        /// <summary>Stores a posted row with its new key (and its lines' keys); the reason when Exact would refuse it.</summary>
        private static string Insert(JObject division, string set, JObject row)
        {
            switch (set)
            {
                case "Accounts":
                    if (string.IsNullOrWhiteSpace((string)row["Name"])) return "Naam: verplicht veld.";
                    break;
                case "SalesEntries":
                    if (!Exists(division, "Accounts", row["Customer"])) return "Klant " + row["Customer"] + " bestaat niet.";
                    if (Entries(division).Any(e => (string)e["Journal"] == (string)row["Journal"] && (int?)e["InvoiceNumber"] == (int?)row["InvoiceNumber"]))
                        return "Factuurnummer " + row["InvoiceNumber"] + " bestaat al in dagboek " + row["Journal"] + ".";
                    var date = (DateTime?)row["EntryDate"] ?? DateTime.Today;
                    row["ReportingYear"] = row["ReportingYear"] ?? date.Year;
                    row["ReportingPeriod"] = row["ReportingPeriod"] ?? date.Month;
                    if (row["EntryNumber"] == null || Entries(division).Any(e => (string)e["Journal"] == (string)row["Journal"] && (int?)e["EntryNumber"] == (int?)row["EntryNumber"]))
                        row["EntryNumber"] = Entries(division).Select(e => (int?)e["EntryNumber"] ?? 0).DefaultIfEmpty(0).Max() + 1;
                    break;
                case "SalesEntryLines":
                    var entry = Entries(division).FirstOrDefault(e => (string)e["EntryID"] == (string)row["EntryID"]);
                    if (entry == null) return "Boeking " + row["EntryID"] + " bestaat niet.";
                    if (!Exists(division, "GLAccounts", row["GLAccount"])) return "Grootboekrekening " + row["GLAccount"] + " bestaat niet.";
                    row["ID"] = Guid.NewGuid();
                    ((JArray)(entry["SalesEntryLines"] ?? (entry["SalesEntryLines"] = new JArray()))).Add(row);
                    return null;
                case "CashEntries":
                    row["EntryNumber"] = List(division, "CashEntries").Where(e => (string)e["JournalCode"] == (string)row["JournalCode"]).Select(e => (int)e["EntryNumber"]).DefaultIfEmpty(0).Max() + 1;
                    row["StatusDescription"] = "Verwerkt";
                    break;
                case "ReceivablesList":
                    return "De lijst van openstaande posten is alleen te lezen.";
            }
            var lines = (JArray)(row["SalesEntryLines"] ?? row["CashEntryLines"]);
            if (lines != null)
                foreach (JObject line in lines)
                {
                    if (!Exists(division, "GLAccounts", line["GLAccount"])) return "Grootboekrekening " + line["GLAccount"] + " bestaat niet.";
                    if (line["Account"] != null && !Exists(division, "Accounts", line["Account"])) return "Relatie " + line["Account"] + " bestaat niet.";
                    line["ID"] = Guid.NewGuid();
                }
            var key = Sets.Values.First(s => s[0] == set)[1];
            row[key] = Guid.NewGuid();
            if (lines != null && set == "SalesEntries")
                foreach (var line in lines) line["EntryID"] = row[key];
            List(division, set).Add(row);
            if (set == "SalesEntries") row["AmountDC"] = row["AmountFC"] = Amount(row);
            return null;
        }

        // ---- XML upload: match sets ----

        /// <summary>
        /// Matches (letters off) the lines of one account: each names a sales or cash entry by journal, entry number, year and
        /// period; their amounts must add up to 0, and a sales entry cannot take more than is open of it.
        /// </summary>
        private Response MatchSets(JObject division, string xml)
        {
            string refused = null;
            var matched = new JArray();
            foreach (var set in XDocument.Parse(xml).Descendants("MatchSet"))
            {
                var account = (string)set.Element("Account")?.Attribute("ID");
                var lines = set.Descendants("MatchLine").ToList();
                foreach (var line in lines)
                {
                    var journal = (string)line.Attribute("journal");
                    var number = (int)line.Attribute("entry");
                    var year = (int)line.Attribute("finyear");
                    var period = (int)line.Attribute("finperiod");
                    var amount = decimal.Parse((string)line.Attribute("amountdc"), CultureInfo.InvariantCulture);
                    var sales = Entries(division).FirstOrDefault(e => (string)e["Journal"] == journal && (int?)e["EntryNumber"] == number && (int?)e["ReportingYear"] == year && (int?)e["ReportingPeriod"] == period);
                    var cash = List(division, "CashEntries").FirstOrDefault(e => (string)e["JournalCode"] == journal && (int?)e["EntryNumber"] == number && (int?)e["FinancialYear"] == year && (int?)e["FinancialPeriod"] == period);
                    if (sales == null && cash == null) refused = refused ?? $"Boeking {journal} {number} ({period}/{year}) bestaat niet.";
                    else if (sales != null && !string.Equals((string)sales["Customer"], account, StringComparison.OrdinalIgnoreCase)) refused = refused ?? $"Boeking {journal} {number} is niet van relatie {account}.";
                    else if (sales != null && amount > Open(division, sales)) refused = refused ?? $"Bedrag {amount} is groter dan het openstaande bedrag van boeking {journal} {number}.";
                    else matched.Add(new JObject { ["EntryID"] = (sales ?? cash)["EntryID"], ["Amount"] = amount });
                }
                var balance = lines.Sum(l => decimal.Parse((string)l.Attribute("amountdc"), CultureInfo.InvariantCulture));
                if (balance != 0) refused = refused ?? $"Het saldo van de af te letteren regels is niet 0 ({balance.ToString(CultureInfo.InvariantCulture)}).";
            }
            if (refused == null) List(division, "Matches").Add(new JObject { ["Date"] = DateTime.Now, ["Lines"] = matched });
            var message = new XElement("Message", new XAttribute("type", refused == null ? "2" : "0"),
                new XElement("Topic", new XAttribute("code", "MatchSets"), new XAttribute("node", "MatchSet")),
                new XElement("Date", DateTime.Now.ToString("s")), new XElement("Description", refused ?? "Afgeletterd"));
            return Response.Xml(new XDocument(new XElement("eExact", new XElement("Messages", message))).ToString());
        }
    }
}
