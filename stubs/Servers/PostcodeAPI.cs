// Stand-in for PostcodeAPI.nu v2 (stubs/PostcodeAPI, appSetting PostcodeAPI.ApiUrl): postcodes/{postcode} and
// addresses/?postcode=&number=, answered from the address register in Data "addresses" (each: postcode, number,
// street, city), which the stand-in's file holds; an unknown postcode or address is 404, a call without a key 401.
using System;
using System.Linq;
using System.Text.RegularExpressions;
using Newtonsoft.Json.Linq;

namespace ServersStandIn
{
    public class PostcodeAPI : Service
    {
        public override int Port => 19129;

        protected override Response Serve(Request request)
        {
            if (string.IsNullOrWhiteSpace(request.Headers["X-Api-Key"])) return Error(401, "API key missing");
            var area = Regex.Match(request.Path, "^/v2/postcodes/([^/]+)/?$");
            if (request.Method != "GET" || !(area.Success || request.Path.TrimEnd('/') == "/v2/addresses")) return Error(404, "Not found");
            var postcode = Normalize(area.Success ? Uri.UnescapeDataString(area.Groups[1].Value) : request.Query["postcode"]);
            JObject[] found;
            lock (Data) found = List("addresses").OfType<JObject>().Where(a => Normalize((string)a["postcode"]) == postcode).ToArray();
            if (!area.Success)
            {
                found = found.Where(a => (string)a["number"] == request.Query["number"]).ToArray();
                if (found.Length == 0) return Error(404, "Address not found");
                return Response.Json(new JObject
                {
                    ["_embedded"] = new JObject
                    {
                        ["addresses"] = new JArray(found.Select(a => new JObject
                        {
                            ["street"] = a["street"], ["number"] = a["number"], ["postcode"] = postcode, ["city"] = City(a)
                        }))
                    }
                });
            }
            if (found.Length == 0) return Error(404, "Postcode not found");
            return Response.Json(new JObject
            {
                ["postcode"] = postcode,
                ["city"] = City(found[0]),
                ["streets"] = new JArray(found.Select(a => (string)a["street"]).Distinct().OrderBy(s => s))
            });
        }

        private static JObject City(JObject address) => new JObject { ["id"] = (string)address["city"], ["label"] = address["city"] };

        private static string Normalize(string postcode) => (postcode ?? "").Replace(" ", "").ToUpperInvariant();

        private static Response Error(int status, string text) => Response.Json(new JObject { ["error"] = text }, status);
    }
}
