/*
 * Wraps a remote booking and housekeeping JSON API for the rest of the program. A caller first
 * gets an authenticated JsonHttpClient from GetKeyplanClient and then passes it to the other
 * static methods. Those methods read tasks, reservations, products and bungalow availability, or
 * create, update and delete reservations. Every response is deserialized into a BaseResult
 * subtype, and any status other than "success" becomes an exception carrying the server's message.
 * The write methods temporarily replace ServiceStack's process-wide DateTime serializers so that
 * outgoing dates use the API's format.
 */
using Garrofen.Data.Models;
using Garrofen.Shared;
using ServiceStack;
using System;
using System.Collections.Generic;
using System.Net.Http;
using System.Text;
using System.Threading.Tasks;


namespace Garrofen.Keyplan
{
    /// <summary>
    /// Stateless apart from the base URL, so the returned client is the only thing a caller has to
    /// keep between calls.
    /// </summary>
    public static class KeyplanHelper
    {
        /// <summary>
        /// Read once, when the type is first used, from the "Keyplan.Url" app setting, falling back
        /// to a built-in default when the key is absent; later configuration changes are not picked
        /// up.
        /// </summary>
        private static readonly string baseUriV2 = System.Configuration.ConfigurationManager.AppSettings["Keyplan.Url"] ?? "https://login.keyplan.nl/api/v2/";


        /// <summary>
        /// Authentication takes two steps on the same caller-supplied HttpClient: a Basic-auth GET
        /// to "authenticate" returns a token, and a second client is then built that sends that
        /// token instead of the credentials.
        /// </summary>
        public static async Task<JsonHttpClient> GetKeyplanClient(Instelling settings, HttpClient httpClient)
        {
            var url = baseUriV2;
            var authhandler = new JsonHttpClient(url) { HttpClient = httpClient };
            authhandler.AddHeader("Origin", "Garrofen.nl");
            // A missing company id is sent as an empty header rather than left out.
            authhandler.AddHeader("X-Company-Name", settings.KeyplanCompanyId ?? "");
            // The stored password is decrypted before being joined as "username:password" and
            // Base64-encoded for the Basic header.
            string toencode = settings.KeyplanUsername + ":" + Cryptography.Decrypt(settings.KeyplanPassword, null);
            authhandler.AddHeader("Authorization", "Basic " + Convert.ToBase64String(Encoding.UTF8.GetBytes(toencode)));
            authhandler.AlwaysSendBasicAuthHeader = true;
            var x = await authhandler.GetAsync<AuthResult>($"authenticate");
            if (x.status == "success")
            {
                // A fresh client is built so that the Basic credentials from the first client are
                // not carried into later requests.
                var handler = new JsonHttpClient(url) { HttpClient = httpClient };
                handler.AddHeader("Origin", "Garrofen.nl");
                handler.AddHeader("X-Company-Name", settings.KeyplanCompanyId ?? "");
                handler.AddHeader("authorization", "Token " + x.data.token);
                return handler;
            }
            else
                throw new Exception(x.message);
        }

        /// <summary>
        /// Requests pages 1, 2, 3 and so on until a page comes back with no tasks. For example, if
        /// pages 1 and 2 hold tasks and page 3 is empty, three requests are made and the tasks of
        /// the first two pages are returned in page order.
        /// </summary>
        public static async Task<List<Tasks>> GetTasks(JsonHttpClient client)
        {
            var result = new List<Tasks>();
            int page = 0;
            while (true)
            {
                page++;
                GetTasksResult x = null;
                try
                {
                    x = await client.GetAsync<GetTasksResult>($"tasks?page={page}");
                }
                catch (Exception)
                {
                    // Any exception during a request ends paging and returns the tasks collected
                    // so far instead of propagating.
                    return result;
                }
                // A non-success status throws and discards pages already gathered, unlike the
                // transport failure above.
                if (x.status != "success")
                {
                    throw new Exception(x.message);
                }

                if (x.data.tasks.Count == 0)
                    break;
                result.AddRange(x.data.tasks);
            }
            return result;
        }
        /// <summary>
        /// Makes a single filtered request with no paging, so only what the first response contains
        /// is returned; the reference is placed in the filter as given.
        /// </summary>
        public static async Task<List<Tasks>> GetTasksByBungalow(JsonHttpClient client, string bungalowreference)
        {
            var x = await client.GetAsync<GetTasksResult>($"tasks?filter=bungalow_reference::{bungalowreference}");
            if (x.status != "success")
            {
                throw new Exception(x.message);
            }

            return x.data.tasks;
        }
        public static async Task<List<Tasks>> GetTasksByReservation(JsonHttpClient client, string reservationreference)
        {
            var x = await client.GetAsync<GetTasksResult>($"tasks?filter=reservation_reference::{reservationreference}");
            if (x.status != "success")
            {
                throw new Exception(x.message);
            }

            return x.data.tasks;
        }
        /// <summary>
        /// The reference becomes a path segment, and the list comes from the reservations field of
        /// the shared response data.
        /// </summary>
        public static async Task<List<KeyPlanReservation>> GetReservations(JsonHttpClient client, string reference)
        {
            var x = await client.GetAsync<GetReservationResult>($"reservations/" + reference);
            if (x.status != "success")
            {
                throw new Exception(x.message);
            }

            return x.data.reservations;
        }

        public static async Task<List<KeyplanProduct>> GetProducts(JsonHttpClient client)
        {
            var x = await client.GetAsync<GetProductsResult>($"products");
            if (x.status != "success")
            {
                throw new Exception(x.message);
            }

            return x.data.products;
        }

        /// <summary>
        /// Returns each bungalow with its availability flag as reported by the API.
        /// </summary>
        public static async Task<List<Bungalow>> GetObjectAvailability(JsonHttpClient client)
        {
            var x = await client.GetAsync<GetObjectsAvailabilityResult>($"bungalows/availability");
            if (x.status != "success")
            {
                throw new Exception(x.message);
            }

            return x.data.bungalows;
        }
        /// <summary>
        /// ServiceStack's JsConfig serializers are global, so the formats set here apply to all
        /// serialization in the process until the finally block runs. The finally block always
        /// installs the millisecond format afterwards, whether or not the post succeeds.
        /// </summary>
        public static async Task PostReservation(JsonHttpClient client, KeyPlanReservation reservation)
        {
            //Set culture
            try
            {
                // 'Z' is not a .NET format specifier, so it is appended literally with no
                // time-zone conversion: a value at 14:30:00 is written as "...T14:30:00Z" whatever
                // its Kind.
                ServiceStack.Text.JsConfig<DateTime>.SerializeFn = t => t.ToString($"yyyy-MM-ddTHH:mm:ssZ");
                // A null nullable date is written as the text NULL while this override is active.
                ServiceStack.Text.JsConfig<DateTime?>.SerializeFn = t => t == null ? "NULL" : t.Value.ToString($"yyyy-MM-ddTHH:mm:ssZ");

                var x = await client.PostAsync<BaseResult>("reservations", reservation);
                if (x.status != "success")
                {
                    throw new Exception(x.message);
                }
            }
            finally
            {
                //Reset culture globals
                ServiceStack.Text.JsConfig<DateTime>.SerializeFn = dt => dt.ToString(@"yyyy-MM-ddTHH\:mm\:ss.fff");
                ServiceStack.Text.JsConfig<DateTime?>.SerializeFn = dt => dt == null ? "null" : dt.Value.ToString(@"yyyy-MM-ddTHH\:mm\:ss.fff");

            }
        }
        /// <summary>
        /// Addresses the reservation by its reference and its bungalow reference in the path and
        /// sends the whole object as the body, with the same temporary date formats as
        /// PostReservation.
        /// </summary>
        public static async Task PutReservation(JsonHttpClient client, KeyPlanReservation reservation)
        {
            //Set culture
            try
            {
                ServiceStack.Text.JsConfig<DateTime>.SerializeFn = t => t.ToString($"yyyy-MM-ddTHH:mm:ssZ");
                ServiceStack.Text.JsConfig<DateTime?>.SerializeFn = t => t == null ? "NULL" : t.Value.ToString($"yyyy-MM-ddTHH:mm:ssZ");

                var x = await client.PutAsync<BaseResult>("reservations/" + reservation.reference + "/" + reservation.bungalow_reference, reservation);
                if (x.status != "success")
                {
                    throw new Exception(x.message);
                }
            }
            finally
            {
                //Reset culture globals
                ServiceStack.Text.JsConfig<DateTime>.SerializeFn = dt => dt.ToString(@"yyyy-MM-ddTHH\:mm\:ss.fff");
                ServiceStack.Text.JsConfig<DateTime?>.SerializeFn = dt => dt == null ? "null" : dt.Value.ToString(@"yyyy-MM-ddTHH\:mm\:ss.fff");

            }
        }
        /// <summary>
        /// Deletes by reference alone and keeps the same set-and-restore pattern for the date
        /// serializers as the other write calls.
        /// </summary>
        public static async Task DeleteReservationByReference(JsonHttpClient client, string reference)
        {
            //Set culture
            try
            {
                ServiceStack.Text.JsConfig<DateTime>.SerializeFn = t => t.ToString($"yyyy-MM-ddTHH:mm:ssZ");
                ServiceStack.Text.JsConfig<DateTime?>.SerializeFn = t => t == null ? "NULL" : t.Value.ToString($"yyyy-MM-ddTHH:mm:ssZ");

                var x = await client.DeleteAsync<BaseResult>("reservations/" + reference);
                if (x.status != "success")
                {
                    throw new Exception(x.message);
                }
            }
            finally
            {
                //Reset culture globals
                ServiceStack.Text.JsConfig<DateTime>.SerializeFn = dt => dt.ToString(@"yyyy-MM-ddTHH\:mm\:ss.fff");
                ServiceStack.Text.JsConfig<DateTime?>.SerializeFn = dt => dt == null ? "null" : dt.Value.ToString(@"yyyy-MM-ddTHH\:mm\:ss.fff");

            }
        }
        /// <summary>
        /// Narrows the delete to one bungalow of a reservation by adding the bungalow reference as
        /// a second path segment.
        /// </summary>
        public static async Task DeleteReservationByReferenceAndBungalow(JsonHttpClient client, string reference, string bungalowreference)
        {
            //Set culture
            try
            {
                ServiceStack.Text.JsConfig<DateTime>.SerializeFn = t => t.ToString($"yyyy-MM-ddTHH:mm:ssZ");
                ServiceStack.Text.JsConfig<DateTime?>.SerializeFn = t => t == null ? "NULL" : t.Value.ToString($"yyyy-MM-ddTHH:mm:ssZ");

                var x = await client.DeleteAsync<BaseResult>("reservations/" + reference + "/" + bungalowreference);
                if (x.status != "success")
                {
                    throw new Exception(x.message);
                }
            }
            finally
            {
                //Reset culture globals
                ServiceStack.Text.JsConfig<DateTime>.SerializeFn = dt => dt.ToString(@"yyyy-MM-ddTHH\:mm\:ss.fff");
                ServiceStack.Text.JsConfig<DateTime?>.SerializeFn = dt => dt == null ? "null" : dt.Value.ToString(@"yyyy-MM-ddTHH\:mm\:ss.fff");

            }
        }



        #region Models
        /// <summary>
        /// Serves both as the payload sent to the API and as the item type of reservation lists
        /// read back from it.
        /// </summary>
        public class KeyPlanReservation
        {
            public KeyPlanReservation()
            {
                // Starting with an empty list keeps the product count comparison in == from
                // failing on a reservation built in code.
                products = new List<KeyplanProduct>();
            }
            public string reference { get; set; }
            public string bungalow_reference { get; set; }
            public DateTime arrival_datetime { get; set; }
            public DateTime departure_datetime { get; set; }
            public DateTime? checked_in_datetime { get; set; }
            public DateTime? checked_out_datetime { get; set; }
            public int guests_amount { get; set; }
            public int? bedlinnen_amount { get; set; }
            public int? kitchen_towel_amount { get; set; }
            public int? bath_towel_amount { get; set; }
            public int? child_bed_amount { get; set; }
            public int? playpen_amount { get; set; }
            public int? child_seat_amount { get; set; }
            public List<KeyplanProduct> products { get; set; }

            public static bool operator !=(KeyPlanReservation c1, KeyPlanReservation c2)
            {
                return !(c1 == c2);
            }
            /// <summary>
            /// Two distinct reservations compare equal when their references, counts, and check-in
            /// and check-out values match. Arrival and departure are compared by calendar date
            /// only, and products by how many there are, not by content.
            /// </summary>
            public static bool operator ==(KeyPlanReservation c1, KeyPlanReservation c2)
            {

                // Same instance, or both null:
                if ((object)c1 == (object)c2)
                {
                    return true;
                }

                // If one is null, but not both, return false.
                if ((object)c1 == null)
                {
                    return false;
                }
                if ((object)c2 == null)
                {
                    return false;
                }

                // For example, two reservations arriving at 10:00 and at 15:00 on the same day
                // compare equal, as do two with one product each but different product ids.
                return (c1.reference == c2.reference) &&
                    (c1.bungalow_reference == c2.bungalow_reference) &&
                    (c1.arrival_datetime.Date == c2.arrival_datetime.Date) &&
                    (c1.departure_datetime.Date == c2.departure_datetime.Date) &&
                    (c1.checked_in_datetime == c2.checked_in_datetime) &&
                    (c1.checked_out_datetime == c2.checked_out_datetime) &&
                    (c1.child_seat_amount == c2.child_seat_amount) &&
                    (c1.bedlinnen_amount == c2.bedlinnen_amount) &&
                    (c1.bath_towel_amount == c2.bath_towel_amount) &&
                    (c1.child_bed_amount == c2.child_bed_amount) &&
                    (c1.guests_amount == c2.guests_amount) &&
                    (c1.kitchen_towel_amount == c2.kitchen_towel_amount) &&
                    (c1.playpen_amount == c2.playpen_amount) &&
                    (c1.products.Count == c2.products.Count);
            }
        }
        /// <summary>
        /// One housekeeping task as returned by the tasks endpoints.
        /// </summary>
        public class Tasks
        {
            public int task_id { get; set; }
            public string title { get; set; }
            public string details { get; set; }
            public string bungalow { get; set; }
            public string bungalow_reference { get; set; }
            public DateTime deadline_datetime { get; set; }
            public string location { get; set; }
            public string department { get; set; }
        }
        public class KeyplanProduct
        {
            public int id { get; set; }
            public string name { get; set; }
            public int amount { get; set; }
        }
        /// <summary>
        /// Every endpoint answers with this envelope: status is checked against "success", message
        /// becomes the exception text, and data carries the payload.
        /// </summary>
        public class BaseResult
        {
            public string status { get; set; }
            public string message { get; set; }
            public int code { get; set; }
            public Data data { get; set; }
        }
        /// <summary>
        /// The subclasses below add nothing, so each response is read through the shared Data type.
        /// </summary>
        public class GetReservationResult : BaseResult
        {
        }
        public class GetTasksResult : BaseResult
        {
        }
        public class GetObjectsAvailabilityResult : BaseResult
        {
        }
        public class GetProductsResult : BaseResult
        {
        }
        public class AuthResult : BaseResult
        {
        }

        public class Bungalow
        {
            public string name { get; set; }
            public string reference { get; set; }
            public bool available { get; set; }
        }
        /// <summary>
        /// Union of the payload fields of all endpoints; each response fills only the field for its
        /// endpoint, such as token after authentication or tasks for task queries.
        /// </summary>
        public class Data
        {
            public string token { get; set; }
            public object checksum { get; set; }
            public int user_id { get; set; }
            public List<Tasks> tasks { get; set; }
            public List<KeyPlanReservation> reservations { get; set; }
            public List<Bungalow> bungalows { get; set; }
            public List<KeyplanProduct> products { get; set; }
        }

        #endregion
    }
}
