/*
 * Wraps a vacancy REST endpoint for one location. GetLegionellaClient builds a JSON client bound
 * to that location's base URL, with integration headers, and the other methods take that client to
 * create, update or read vacancies. Each call method maps one HTTP status (409 for create, 404 for
 * the rest) to a null result and rethrows any other WebException, so callers must check for null.
 * The nested classes are the request and response shapes, and their lowercase property names
 * follow the service's JSON fields.
 */
using System;
using System.Collections.Generic;
using System.Net.Http;
using System.Threading.Tasks;
using Garrofen.Data.Models;
using ServiceStack;
using System.Net;
using Garrofen.Shared;
using ServiceStack.Text;

namespace Garrofen.Legionella
{
    public static class LegionellaHelper
    {
        public static JsonHttpClient GetLegionellaClient(Accommodatie settings, HttpClient httpClient)
        {
            // This setting is static and applies to every DateTime that ServiceStack serializes in
            // the process, not only to this client; it converts to UTC and writes whole seconds
            // with a Z suffix, so creation below is sent without fractional seconds.
            JsConfig<DateTime>.SerializeFn = (System.DateTime t) => t.ToUniversalTime().ToString("yyyy-MM-ddTHH:mm:ssZ");

            // The base URL includes the location id, so one client addresses only that location's
            // vacancies, and the caller's HttpClient is reused instead of a new one being created.
            JsonHttpClient client = new JsonHttpClient($"https://mijn.legionelladossier.nl/api3/location/{settings.LegionellaLocationID}/vacancy/")
            {
                HttpClient = httpClient
            };
            client.AddHeader("Origin", "Garrofen.nl");
            // If the decrypted key is null, the header is sent with an empty value instead of
            // failing here.
            client.AddHeader("X-LegionellaDossier-Integration", settings.LegionellaApiKey.Decrypt() ?? "");
            return client;
        }

        public static async Task<Vacancy> PostVacancy(JsonHttpClient client, string description)
        {
            try
            {
                CreateVacancy lv = new CreateVacancy()
                {
                    description = description,
                    creation = DateTime.UtcNow,
                    finished = false
                };
                // CreateVacancy's empty route makes this post go to the base URL itself.
                return await client.PostAsync<Vacancy>(lv);
            }
            catch (WebException webException)
            {
                //Kamer staat al open
                if ((webException.Response as HttpWebResponse)?.StatusCode == HttpStatusCode.Conflict)
                {
                    // A null result here means this call created no vacancy, so callers must not
                    // treat it as a Vacancy.
                    return null;
                }
                // Any other status, or a WebException with no HTTP response (the null-conditional
                // gives null, which is not Conflict), is rethrown unchanged.
                throw;
            }
        }

        public static async Task<Vacancy> PutVacancyAsync(JsonHttpClient client, bool finished, int id)
        {
            try
            {
                UpdateVacancy uv = new UpdateVacancy() { id = id, finished = finished };
                // The route on UpdateVacancy puts id into the path, so id 42 addresses vacancy 42
                // under the location base URL; only id and finished are sent.
                return await client.PutAsync<Vacancy>(uv);
            }
            catch (WebException webException)
            {
                //Kamer bestaat niet
                if ((webException.Response as HttpWebResponse)?.StatusCode == HttpStatusCode.NotFound)
                {
                    return null;
                }
                throw;
            }
        }

        public static async Task<List<Vacancy>> GetVacanciesAsync(JsonHttpClient client)
        {
            try
            {
                // An empty relative path requests the base URL and returns the location's full
                // list; a 404 yields null, not an empty list.
                return await client.GetAsync<List<Vacancy>>("");
            }
            catch (WebException webException)
            {
                //Kamer bestaat niet
                if ((webException.Response as HttpWebResponse)?.StatusCode == HttpStatusCode.NotFound)
                {
                    return null;
                }
                throw;
            }
        }

        public static async Task<Vacancy> GetVacancyAsync(JsonHttpClient client, string description)
        {
            try
            {
                // Filters through the query string and expects a single Vacancy back, not a list.
                return await client.GetAsync<Vacancy>($"?desciption={description}");
            }
            catch (WebException webException)
            {
                //Kamer bestaat niet
                if ((webException.Response as HttpWebResponse)?.StatusCode == HttpStatusCode.NotFound)
                {
                    return null;
                }
                throw;
            }
        }

        public static async Task<Vacancy> GetVacancyAsync(JsonHttpClient client, int id)
        {
            try
            {
                // The id becomes a path segment relative to the base URL, so 42 requests the base
                // URL followed by 42.
                return await client.GetAsync<Vacancy>(id.ToString());
            }
            catch (WebException webException)
            {
                //Kamer bestaat niet
                if ((webException.Response as HttpWebResponse)?.StatusCode == HttpStatusCode.NotFound)
                {
                    return null;
                }
                throw;
            }
        }

        [Route("")]
        public class CreateVacancy
        {
            public string description { get; set; }
            public bool finished { get; set; }
            public DateTime creation { get; set; }
        }

        public class Vacancy
        {
            public int id { get; set; }
            public string description { get; set; }
            public bool finished { get; set; }
            public DateTime creation { get; set; }
            /// <summary>
            /// Because this is a non-nullable DateTime, an absent value leaves it at
            /// DateTime.MinValue.
            /// </summary>
            public DateTime finishedDate { get; set; }
        }

        [Route("/{id}")]
        public class UpdateVacancy
        {
            public int id { get; set; }
            public bool finished { get; set; }
        }

        public class Organization
        {
            public int id { get; set; }
            public string name { get; set; }
            public Location[] locations { get; set; }
        }

        public class Location
        {
            public int id { get; set; }
            public string name { get; set; }
            public Organization organization { get; set; }
            public Vacancy[] vacancies { get; set; }
        }

        public class Error
        {
            public int code { get; set; }
            public string message { get; set; }
        }
    }
}
