using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Http;
using System.Threading.Tasks;
using Garrofen.Shared;
using ServiceStack.Text;

namespace WebhotelierClasses {
    /// <summary>
    /// Limits on how many people a room type can hold.
    /// </summary>
    public class Capacity
    {
        public int min_pers { get; set; }
        public int max_pers { get; set; }
        public int max_adults { get; set; }
        public bool children_allowed { get; set; }
    }

    public class Room
    {
        /// <summary>
        /// room_type_code    Room type code    Yes
        /// </summary>
        public string code { get; set; }

        /// <summary>
        /// name    Room type name    Yes
        /// </summary>
        public string name { get; set; }

        /// <summary>
        /// description    Room type description    No
        /// </summary>
        public string description { get; set; }

        public Capacity capacity { get; set; }

        /// <summary>
        /// active    Whether the room type is currently active    Yes
        /// </summary>
        public bool active { get; set; }

        public List<object> amenities { get; set; }
        public List<object> photos { get; set; }

        /// <summary>
        /// Needed ONLY in API response
        /// </summary>
        public int roomNo { get; set; }

        /// <summary>
        /// Needed ONLY in API response
        /// </summary>
        public int adults { get; set; }

        /// <summary>
        /// Needed ONLY in API response
        /// </summary>
        public int children { get; set; }

        /// <summary>
        /// Needed ONLY in API response
        /// </summary>
        public int infants { get; set; }

        public List<Rate> rates { get; set; }
        public decimal price { get; set; }
        public decimal price_with_tax { get; set; }
    }

    public class RoomStay
    {
        /// <summary>
        /// room_type_code    Room type code in property    No
        /// </summary>
        public string roomType { get; set; }

        /// <summary>
        /// room_type    Room type name in property    No
        /// </summary>
        public string roomName { get; set; }

        /// <summary>
        /// rate_plan_Name    Name of rate plan    No
        /// </summary>
        public string rateName { get; set; }

        /// <summary>
        /// rate_plan_Name    Name of rate plan    No
        /// </summary>
        public string rateDesc { get; set; }

        /// <summary>
        /// rateID
        /// </summary>
        public int rateID { get; set; }

        /// <summary>
        /// board    Board type ID    No
        /// </summary>
        public int board { get; set; }

        /// <summary>
        /// Comment
        ///unused/reserved for future use
        /// </summary>
        public string externalRateInfo { get; set; }

        public int rooms { get; set; }

        public DateTime from { get; set; }

        public DateTime to { get; set; }
    }

    public class Pricing
    {
        /// <summary>
        /// price    Total stay price (ex taxes)    Yes
        /// </summary>
        public double price { get; set; }

        /// <summary>
        /// Sub Total stay price (ex taxes) price-discount+extras
        /// Yes
        /// </summary>
        public double subTotal { get; set; }

        public double extras { get; set; }

        /// <summary>
        /// taxes    Total stay price including all taxes    Yes
        /// </summary>
        public double taxes { get; set; }

        public double excluded_charges { get; set; }

        /// <summary>
        /// currency    Three letter currency symbol    Yes
        /// </summary>
        public string currency { get; set; }
    }

    public class BookInfo
    {
        /// <summary>
        /// DateTime of booking YYYY-MM-DD[T]HH:MM:SS    Yes
        /// </summary>
        public string bookDate { get; set; }

        /// <summary>
        /// Webhotelier booking code    Yes
        /// </summary>
        public string bookingCode { get; set; }

        /// <summary>
        /// Optional voucher code for reservation identification    No
        /// </summary>
        public string voucherCode { get; set; }

        /// <summary>
        /// Referring page name/address    No
        /// </summary>
        public string referer { get; set; }

        /// <summary>
        /// Custom source name    No
        /// </summary>
        public string source { get; set; }

        /// <summary>
        /// source_id    No
        /// </summary>
        public int source_id { get; set; }

        /// <summary>
        /// Custom agent name    No
        /// </summary>
        public string agent { get; set; }

        /// <summary>
        /// agent OR source_id    No
        /// </summary>
        public int agent_id { get; set; }

        /// <summary>
        /// remote_ip    Guest IP address    No
        /// </summary>
        public string remote_ip { get; set; }

        /// <summary>
        /// remote_country    Guest country of residence    No
        /// </summary>
        public string remote_country { get; set; }
    }

    public class ClientInfo
    {
        public string firstName { get; set; }
        public string lastName { get; set; }
        public string email { get; set; }
        public string tel { get; set; }
        public string country { get; set; }
        public string address { get; set; }
        public string postal { get; set; }
        public string location { get; set; }
        public string region { get; set; }
        public string company { get; set; }
        public string purpose { get; set; }
        public string remarks { get; set; }
    }

    public class Constraints
    {
        public int minStay { get; set; }
        public int maxStay { get; set; }
        public int freeCancelDays { get; set; }
        public string freeCancelExpiry { get; set; }
    }

    public class Policies
    {
        public string cancellation { get; set; }
        public string payment { get; set; }
    }

    public class Rate
    {
        /// <summary>
        /// DateTime    Rate date YYYY-MM-D   Yes
        /// </summary>
        public string date { get; set; }

        /// <summary>
        /// Price    Room rate without taxes (calculated in the price currency of rate plan)    Yes
        /// </summary>
        public double price { get; set; }

        /// <summary>
        /// Price_with_tax    Room rate with included taxes (calculated in the price currency of rate plan and no currency exchange rates are involved)   Yes
        /// </summary>
        public double price_with_tax { get; set; }
    }

    public class Pricing2
    {
        public double unitPrice { get; set; }
        public bool perRoom { get; set; }
        public bool perDay { get; set; }
        public bool perAdult { get; set; }
        public bool perChild { get; set; }
        public bool perInfant { get; set; }
    }

    public class Extra
    {
        public int id { get; set; }
        public string name { get; set; }
        public int quantity { get; set; }
        public decimal price { get; set; }
        public Pricing2 pricing { get; set; }
    }

    public class Pricing3
    {
        public bool perRoom { get; set; }
        public bool perDay { get; set; }
        public bool perAdult { get; set; }
        public bool perChild { get; set; }
        public bool perInfant { get; set; }
    }

    public class Tax
    {
        public int order { get; set; }
        public string description { get; set; }
        public bool included { get; set; }
        public string type { get; set; }
        public double value { get; set; }
        public Pricing3 pricing { get; set; }
    }

    public class Pricing4
    {
        public bool perRoom { get; set; }
        public bool perDay { get; set; }
        public bool perAdult { get; set; }
        public bool perChild { get; set; }
        public bool perInfant { get; set; }
    }

    public class ExcludedCharge
    {
        public string description { get; set; }
        public string type { get; set; }
        public double value { get; set; }
        public Pricing4 pricing { get; set; }
    }

    public class Preference
    {
        public int id { get; set; }
        public string type { get; set; }
        public string name { get; set; }
        public string title { get; set; }
        public string value { get; set; }
    }

    public class Change
    {
        public string userType { get; set; }
        public string userName { get; set; }
        public string date { get; set; }
        public string TYPE { get; set; }
    }

    /// <summary>
    /// Holds both list responses (records, reservations, rooms) and the fields of a single
    /// reservation, depending on which call filled it.
    /// </summary>
    public class Data
    {
        /// <summary>
        /// Needed ONLY in API response
        /// </summary>
        public int records { get; set; }

        /// <summary>
        /// Needed ONLY in API response
        /// </summary>
        public List<Reservation> reservations { get; set; }

        /// <summary>
        /// Needed ONLY in API response
        /// </summary>
        public List<Room> rooms { get; set; }

        /// <summary>
        /// id    webHotelier reservation ID    Yes
        /// </summary>
        public int id { get; set; }

        /// <summary>
        /// external_id    Optional third-party (e.g. channel manager) "pass-through" ID    No
        /// </summary>
        public string external_id { get; set; }

        /// <summary>
        /// property    webHotelier property code    Yes
        /// </summary>
        public string property { get; set; }

        /// <summary>
        /// status    Reservation status #    Yes
        /// </summary>
        public bool status { get; set; }

        public string cancellation_reason { get; set; }

        /// <summary>
        /// offline    Whether is an offline (not via webHotelier) booking or not    Yes
        /// </summary>
        public bool offline { get; set; }

        /// <summary>
        /// channelstream    Whether this booking is received via channel manager or not    Yes
        /// </summary>
        public bool channelstream { get; set; }

        public RoomStay roomStay { get; set; }
        public Pricing pricing { get; set; }
        public BookInfo bookInfo { get; set; }
        public ClientInfo clientInfo { get; set; }
        public List<string> guest_names { get; set; }
        public Constraints constraints { get; set; }
        public Policies policies { get; set; }
        public List<Extra> extras { get; set; }
        public List<Tax> taxes { get; set; }
        public List<ExcludedCharge> excluded_charges { get; set; }
        public List<Preference> preferences { get; set; }
        public string special_requests { get; set; }
        public List<Change> changes { get; set; }
    }

    /// <summary>
    /// One availability range for a room type in the payload. The name of the list property that
    /// holds these is the room type code. Only from, to and allot are filled here.
    /// </summary>
    public class ROOMCODE
    {
        public DateTime? from { get; set; }
        public DateTime? to { get; set; }
        public DateTime? date { get; set; }
        public List<string> weekdays { get; set; }
        public int allot { get; set; }
    }

    public class Allotment
    {
        public List<ROOMCODE> ROOMCODE { get; set; }
    }

    /// <summary>
    /// An entry in the new-reservations list. Its id is passed to the detail and sync calls.
    /// </summary>
    public class Reservation
    {
        public int id { get; set; }
        public DateTime timestamp { get; set; }
        public string syncType { get; set; }
    }

    /// <summary>
    /// The response envelope shared by every call. data holds the result, and error_msg is set on
    /// failure.
    /// </summary>
    public class RootObject
    {
        public Data data { get; set; }
        public List<object> @params { get; set; }
        public int http_code { get; set; }
        public string error_msg { get; set; }
        public string error_code { get; set; }
        public string http_method { get; set; }
        public string method { get; set; }
    }

    public class WebhotelierController
    {
        /// <summary>
        /// A new client is built around the shared HttpClient for each call. The caller owns the
        /// HttpClient and is the one who disposes it.
        /// </summary>
        private static ServiceStack.JsonHttpClient GetClient(string username, string password, string url,
            HttpClient httpClient)
        {
            // Sets TLS 1.2 for the whole process, not only for this client. It runs on every call,
            // before each request.
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12;
            var client = new ServiceStack.JsonHttpClient(url)
            {
                HttpClient = httpClient
            };
            // Basic authentication: "user:pass" is UTF-8 encoded and then Base64 encoded, so "a:b"
            // becomes "YTpi".
            var authInfo = username + ":" + password;
            client.AddHeader("authorization", "Basic " +
                                              System.Convert.ToBase64String(
                                                  System.Text.Encoding.UTF8.GetBytes(authInfo)));
            // The header is sent on the first request, not only after a challenge from the server.
            client.AlwaysSendBasicAuthHeader = true;
            return client;
        }

        public static async Task<bool> MarkAsSyncedAsync(string username, string password, string propertyCode,
            string url, int id, HttpClient httpClient)
        {
            var syncInfo =
                await GetClient(username, password, url, httpClient)
                    .GetAsync<RootObject>($"/reservation/sync/{id}");
            // Marking as synced counts as succeeded when error_msg is null, empty or blank.
            return string.IsNullOrWhiteSpace(syncInfo.error_msg);
        }

        public static async Task<Data> GetReservationDetailsAsync(string username, string password,
            string propertyCode,
            string url, int id, HttpClient httpClient)
        {
            var reservations =
                await GetClient(username, password, url, httpClient)
                    .GetAsync<RootObject>($"/reservation/{id}");
            return reservations.data;
        }     
        
        public static async Task<List<Reservation>> GetReservationsAsync(string username, string password, string propertyCode,
            string url, HttpClient httpClient)
        {
            var reservations =
                        await GetClient(username, password, url, httpClient)
                            .GetAsync<RootObject>("/reservation/new");
            // This throws a NullReferenceException if the response has no data object.
            return reservations.data.reservations;
        }

        public static async Task<List<Room>> GetAccommodationsAsync(string username, string password, string propertyCode,
            string url, HttpClient httpClient)
        {
            var accommodations =
                await GetClient(username, password, url, httpClient)
                    .GetAsync<RootObject>($"room/{propertyCode}");
            return accommodations.data.rooms;
        }

        private static List<AllotmentBase> CombineAllotment(List<AllotmentBase> dirtyList)
        {
            // Equal items (same Id, Start, End and Availability) are dropped first. Otherwise a
            // repeated range would not touch its twin and would stay in the list as a separate
            // entry.
            dirtyList = dirtyList.Distinct((a, b) => a.Start == b.Start && a.End == b.End &&
                                                     a.Availability == b.Availability && a.Id == b.Id).ToList();
            var cleanList = new List<AllotmentBase>();

            // Sorts by room type Id, then by Start, so each room type's ranges sit together in
            // date order. The merge loop below only ever looks at the item just before, so it
            // needs this order.
            dirtyList.Sort(Comparer<AllotmentBase>.Create((a, b) =>
            {
                if (a.Id == b.Id)
                    return a.Start.CompareTo(b.Start);
                return a.Id.CompareTo(b.Id);
            }));
            AllotmentBase previous = null;
            foreach (var allotmentBase in dirtyList)
            {
                // Two ranges merge only when the availability is the same, the room type is the
                // same, and the next range starts the day after the previous one ends. Example:
                // 1–3 with "5" and 4–6 with "5" become 1–6. 1–3 and 5–6 stay apart.
                if (previous?.Availability == allotmentBase.Availability)
                {
                    if (previous.End.AddDays(1) == allotmentBase.Start && allotmentBase.Id == previous.Id)
                    {
                        // This extends the kept item in place. The caller's AllotmentBase object
                        // has its End changed, since the list holds the same references.
                        previous.End = allotmentBase.End;
                        continue;
                    }
                }

                // Any item that does not join on becomes the new base for merging. The first item
                // does too, because previous is null there and the null-conditional comparison is
                // false.
                previous = allotmentBase;
                cleanList.Add(previous);
            }

            return cleanList;
        }

        public static void AddProperty(System.Dynamic.ExpandoObject expando, string propertyName, object propertyValue)
        {
            System.Collections.Generic.IDictionary<string, object>
                expandoDict = expando as System.Collections.Generic.IDictionary<string, object>;
            // The key is overwritten when it already exists, so a repeated name replaces the value
            // instead of throwing.
            if (expandoDict.ContainsKey(propertyName))
                expandoDict[propertyName] = propertyValue;
            else
                expandoDict.Add(propertyName, propertyValue);
        }


        public static async Task<bool> SetAvailabilityAsync(string username, string password, string propertyCode,
            string url,
            List<AllotmentBase> allotments, bool toPmsEndpoint, HttpClient httpClient)
        {
            // The payload is a dynamic object with one property per room type Id, each holding a
            // list of ROOMCODE ranges. Ids with no ranges still appear, with an empty list.
            dynamic result = new System.Dynamic.ExpandoObject();
            foreach (var id in allotments.Select(a => a.Id).Distinct())
            {
                // Every distinct Id gets its list before the loop below. The loop reads
                // expandoObject[allotment.Id] and would throw on an Id that is missing.
                AddProperty(result, id, new List<ROOMCODE>());
            }


            IDictionary<string, object> expandoObject = result as IDictionary<string, object>;
            var cleanAllotment = CombineAllotment(allotments);
            // After the merge, the list is sorted again by Start alone, across all room types. The
            // output lists are then built in date order.
            cleanAllotment.Sort((a, b) => a.Start.CompareTo(b.Start));
            var cleanList = new List<AllotmentBase>();
            foreach (var allotment in cleanAllotment)
            {
                // After the Distinct and merge steps, this skips any range that is already in the
                // list with the same Id, Start, End and Availability.
                if (cleanList.Any(m =>
                    m.Availability == allotment.Availability && m.End == allotment.End && m.Start == allotment.Start &&
                    m.Id == allotment.Id))
                {
                    continue;
                }

                cleanList.Add(allotment);
                // Looks for an entry of the same room type that already ends on this range's End
                // with the same allotment. The allotment is compared as text, so "05" would not
                // match 5. If one is found, its end is set again rather than a new entry being
                // added.
                var previous = ((List<ROOMCODE>) expandoObject[allotment.Id]).Find(m =>
                    m.to == allotment.End && m.allot.ToString() == allotment.Availability);
                if (previous == null)
                {
                    ((List<ROOMCODE>) expandoObject[allotment.Id]).Add(new ROOMCODE()
                    {
                        from = allotment.Start,
                        to = allotment.End,
                        allot = int.Parse(allotment.Availability)
                    });
                }
                else
                {
                    previous.to = allotment.End;
                }
            }

            // Dates are serialised as date-only ISO 8601 (yyyy-MM-dd) only inside this scope. The
            // setting ends when the scope is disposed after the post.
            using (var scope = JsConfig.BeginScope())
            {
                scope.DateHandler = ServiceStack.Text.DateHandler.ISO8601DateOnly;
                var client = GetClient(username, password, url, httpClient);
                var methodName = "manage/availability";
                // The same payload goes to either the PMS update endpoint or the manage endpoint,
                // depending on the caller.
                if (toPmsEndpoint)
                {
                    methodName = "update/availability/pms";
                }

                RootObject updateAvailabilityResult =
                    await client.PostAsync<RootObject>(
                        methodName, result);
                // Success means the response carries no error message. The http_code and
                // error_code fields are not checked.
                return string.IsNullOrWhiteSpace(updateAvailabilityResult.error_msg);
            }
        }
    }
}
