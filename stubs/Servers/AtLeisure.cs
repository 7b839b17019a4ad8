// Stand-in for the AtLeisure product partner JSON-RPC 2.0 interface, the methods of 014's AtLeisureController (the
// method is the body's "method"; the program also puts it in the address): SelectAccommodationsV1 answers the
// partner's accommodations and units from the data, UpdateUnitUnavailabilityV1 and
// UpdateAccommodationPeriodPricesV1/NightPricesV1 keep what is sent ("UnsetAll" "Yes" clears the unit's or
// accommodation's earlier entries first). Data: "partners", each { code, password, accommodations: [{ AccommodationId,
// Units: [{ UnitId }] }] }; kept under the partner: "unavailability" per unit, "periodPrices" and "nightPrices" per
// accommodation. A wrong code or password is a JSON-RPC error; an unknown unit or accommodation a result other than OK
// with a warning.
using System.Linq;
using Newtonsoft.Json.Linq;

namespace ServersStandIn
{
    public class AtLeisure : Service
    {
        public override int Port => 19141;

        protected override Response Serve(Request request)
        {
            var call = (JObject)request.Json;
            var parameters = (JObject)call["params"] ?? new JObject();
            lock (Data)
            {
                var partner = List("partners").OfType<JObject>().FirstOrDefault(p => (string)p["code"] == (string)parameters["ProductPartnerCode"]
                    && (string)p["password"] == (string)parameters["ProductPartnerPassword"]);
                if (partner == null)
                    return Answer(call, null, new JObject(new JProperty("code", -32000), new JProperty("message", "Invalid ProductPartnerCode or ProductPartnerPassword")));
                var accommodations = (JArray)partner["accommodations"] ?? new JArray();
                switch ((string)call["method"])
                {
                    case "SelectAccommodationsV1":
                        return Answer(call, new JObject(new JProperty("Accommodations", accommodations)), null);
                    case "UpdateUnitUnavailabilityV1":
                        var unit = (string)parameters["UnitId"];
                        if (!accommodations.SelectMany(a => a["Units"] ?? new JArray()).Any(u => (string)u["UnitId"] == unit)) return NotOk(call, "Unknown UnitId " + unit);
                        Keep(partner, "unavailability", unit, parameters, "Unavailability");
                        return Ok(call);
                    case "UpdateAccommodationPeriodPricesV1":
                    case "UpdateAccommodationNightPricesV1":
                        var accommodation = (string)parameters["AccommodationId"];
                        if (!accommodations.Any(a => (string)a["AccommodationId"] == accommodation)) return NotOk(call, "Unknown AccommodationId " + accommodation);
                        var list = (string)call["method"] == "UpdateAccommodationPeriodPricesV1" ? "PeriodPrices" : "NightPrices";
                        Keep(partner, char.ToLowerInvariant(list[0]) + list.Substring(1), accommodation, parameters, list);
                        return Ok(call);
                    default:
                        return Answer(call, null, new JObject(new JProperty("code", -32601), new JProperty("message", "Method not found")));
                }
            }
        }

        /// <summary>Adds the sent entries under the partner's section for the unit or accommodation, after clearing it on UnsetAll.</summary>
        private void Keep(JObject partner, string section, string key, JObject parameters, string list)
        {
            var kept = (JObject)(partner[section] ?? (partner[section] = new JObject()));
            if ((string)parameters["UnsetAll"] == "Yes" || kept[key] == null) kept[key] = new JArray();
            foreach (var entry in (JArray)parameters[list] ?? new JArray()) ((JArray)kept[key]).Add(entry);
            Save();
        }

        private static Response Ok(JObject call) => Answer(call, new JObject(new JProperty("UpdateAccommodation", "OK")), null);

        private static Response NotOk(JObject call, string warning) =>
            Answer(call, new JObject(new JProperty("UpdateAccommodation", "Error"),
                new JProperty("Warnings", new JArray(new JObject(new JProperty("Number", 1), new JProperty("Message", warning))))), null);

        private static Response Answer(JObject call, JObject result, JObject error)
        {
            var answer = new JObject(new JProperty("jsonrpc", "2.0"), new JProperty("id", call["id"]));
            if (error != null) answer["error"] = error; else answer["result"] = result;
            return Response.Json(answer);
        }
    }
}
