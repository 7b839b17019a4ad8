/*
 * Exchanges JSON-RPC 2.0 messages with a remote rental-listing service: it lists accommodations
 * and pushes period prices, nightly prices and unit unavailability. Each public controller method
 * fills the URL template with a method name, builds a Request whose Params carry the partner
 * credentials, and posts it as JSON through a WebClient with a per-request timeout. The reply is
 * parsed into RootObject. The update methods throw when the reply holds an error object or a
 * result other than "OK", so callers either get true or an exception.
 */
using Garrofen.Data.Models;
using Garrofen.Dto;
using ServiceStack;
using ServiceStack.Logging;
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Net;

namespace AtLeisureClasses
{
    /// <summary>
    /// Pairs the caller's own unit id with the remote service's unit id.
    /// </summary>
    public class Unit
    {
        public string UnitId { get; set; }
        public string LeisureUnitId { get; set; }
    }
    public class Error
    {
        public int Number { get; set; }
        public string Message { get; set; }
        public int Code { get; set; }
    }
    public class Warning
    {
        public int Number { get; set; }
        public string Message { get; set; }
    }
    /// <summary>
    /// One accommodation as listed by the remote service; it carries its own units, errors and
    /// warnings.
    /// </summary>
    public class Accommodation
    {
        public string AccommodationId { get; set; }
        public string LeisureAccommodationId { get; set; }
        public string Status { get; set; }
        public string ContactIdHomeowner { get; set; }
        public string LeisureContactIdHomeowner { get; set; }
        public List<Unit> Units { get; set; }
        public List<Error> Errors { get; set; }
        public List<Warning> Warnings { get; set; }

        /// <summary>
        /// Returns only the id, so log lines and debug views show which accommodation is meant.
        /// </summary>
        public override string ToString()
        {
            return AccommodationId;
        }
    }

    /// <summary>
    /// The success payload of a reply. The update methods treat the call as successful only when
    /// UpdateAccommodation equals "OK"; any other value is thrown as an error together with the
    /// joined warning messages.
    /// </summary>
    public class Result
    {
        public List<Accommodation> Accommodations { get; set; }

        public string UpdateAccommodation { get; set; }
        public List<Error> Errors { get; set; }
        public List<Warning> Warnings { get; set; }
    }

    /// <summary>
    /// The JSON-RPC reply envelope. Property names are lower case so they match the protocol's
    /// field names. The update methods check error before they read result.
    /// </summary>
    public class RootObject
    {
        public string jsonrpc { get; set; }
        public Result result { get; set; }
        public Error error { get; set; }
        public int id { get; set; }
    }
    /// <summary>
    /// Dates and times are sent as formatted strings. The prices are strings formatted with a
    /// Swedish culture, so the decimal separator is a comma.
    /// </summary>
    public class PeriodPrice
    {
        public string ArrivalDate { get; set; }
        public string ArrivalTimeFrom { get; set; }
        public string ArrivalTimeUntil { get; set; }
        public string DepartureDate { get; set; }
        public string DepartureTime { get; set; }
        public string PurchasePrice { get; set; }
        public int PurchaseDiscount { get; set; }
        public string SalesPrice { get; set; }
        public string Update { get; set; }
    }
    public class NightPrice
    {
        public string Date { get; set; }
        public double PurchasePrice { get; set; }
        public double SalesPrice { get; set; }
        public string Update { get; set; }
        public int? MinimumNumberOfNights { get; set; }
        public string ArrivalTimeFrom { get; set; }
        public string ArrivalTimeUntil { get; set; }
        public string DepartureTimeFrom { get; set; }
        public string DepartureTimeUntil { get; set; }
    }

    /// <summary>
    /// The constructor creates all three lists, so callers can Add entries directly without null
    /// checks.
    /// </summary>
    public class Params
    {
        public Params()
        {
            this.Unavailability = new List<Unavailability>();
            this.PeriodPrices = new List<PeriodPrice>();
            this.NightPrices = new List<NightPrice>();
        }

        public string ProductPartnerCode { get; set; }
        public string ProductPartnerPassword { get; set; }
        public string UnitId { get; set; }
        public string AccommodationId { get; set; }
        /// <summary>
        /// Sent as "Yes" or "No". "Yes" asks the service to clear the existing data of this kind
        /// before it applies the entries in this request.
        /// </summary>
        public string UnsetAll { get; set; }
        public List<Unavailability> Unavailability { get; set; }
        public List<PeriodPrice> PeriodPrices { get; set; }
        public List<NightPrice> NightPrices { get; set; }
    }
    public class Unavailability
    {
        public string FromDate { get; set; }
        public string UntilDate { get; set; }
        public string Update { get; set; }
    }
    /// <summary>
    /// Always sets id to 1. Each call opens its own connection and waits for its own reply, so no
    /// other request ids are needed.
    /// </summary>
    public class Request
    {
        public Request(string productPartnerCode, string productPartnerPassword, string method)
        {
            this.@params = new Params { ProductPartnerCode = productPartnerCode, ProductPartnerPassword = productPartnerPassword };
            this.method = method;
            this.id = 1;
        }
        public string jsonrpc { get; set; } = "2.0";
        public string method { get; set; }
        /// <summary>
        /// The leading @ is needed because params is a C# keyword. With it, the JSON field is still
        /// named "params".
        /// </summary>
        public Params @params { get; set; }
        public int id { get; set; }
    }
    public class AtLeisureController
    {

        public const string SelectAccommodationsV1 = "SelectAccommodationsV1";
        public const string UpdateUnitUnavailabilityV1 = "UpdateUnitUnavailabilityV1";
        public const string UpdateAccommodationPeriodPricesV1 = "UpdateAccommodationPeriodPricesV1";
        public const string UpdateAccommodationNightPricesV1 = "UpdateAccommodationNightPricesV1";

        /// <summary>
        /// WebClient has no timeout setting of its own. This subclass applies one to every
        /// WebRequest it creates.
        /// </summary>
        private class AtlWebClient : WebClient
        {
            private TimeSpan _timout;
            public AtlWebClient(TimeSpan timout)
            {
                this._timout = timout;
            }

            protected override WebRequest GetWebRequest(Uri uri)
            {
                var x = base.GetWebRequest(uri);
                // Converts the timeout to whole milliseconds. For example, 30 seconds becomes
                // 30000.
                x.Timeout = (int)_timout.TotalMilliseconds;
                return x;
            }
        }

        public static List<Accommodation> GetAccommodations(string username, string password, string url)
        {
            // The url must contain a {0} placeholder, which receives the method name. The whole
            // URL is then lowercased, including the inserted name.
            url = String.Format(url, SelectAccommodationsV1).ToLower();

            var client = GetClient(TimeSpan.FromSeconds(30));
            var Request = new Request(username, password, SelectAccommodationsV1);
            var response = client.UploadString(url, Request.ToJson());

            var data = response;
            var rootObject = data.FromJson<RootObject>();

            return rootObject.result.Accommodations;
        }

        /// <summary>
        /// Setting the security protocol changes it for the whole process, so it also affects every
        /// other connection made through ServicePointManager. Every new client gets the timeout it
        /// is given.
        /// </summary>
        private static AtlWebClient GetClient(TimeSpan timeout)
        {
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls | SecurityProtocolType.Tls11 | SecurityProtocolType.Tls12;
            return new AtlWebClient(timeout);
        }

        /// <summary>
        /// Sends one request for each group of prices that share month, year and weekday. For
        /// example, all Saturdays of one month go together. Every item needs both Aankomsttijd and
        /// Vertrektijd set, or .Value throws. The arrival window is two hours: 15:00 gives 15:00 to
        /// 17:00.
        /// </summary>
        public static bool SetPricesPeriod(string aTLUsername, string aTLPassword, string aTLCode, string url, IEnumerable<Boekingstabel> prijzen, bool unset)
        {
            url = String.Format(url, UpdateAccommodationPeriodPricesV1).ToLower(); ;

            var grouped = prijzen.GroupBy(p => new { p.Datum.Month, p.Datum.Year, p.Datum.DayOfWeek }).ToDictionary(g => g.Key, g => g.ToList());
            // Only the first group sent may carry UnsetAll "Yes". Clearing the data again in a
            // later request would wipe the groups that were already sent.
            var unsetFull = unset;

            foreach (var arrival in grouped)
            {
                {
                    var Request = new Request(aTLUsername, aTLPassword, UpdateAccommodationPeriodPricesV1);
                    Request.@params.AccommodationId = aTLCode;
                    if (unsetFull)
                    {
                        Request.@params.UnsetAll = "Yes";
                    }
                    else
                    {
                        Request.@params.UnsetAll = "No";
                    }
                    foreach (var item in arrival.Value)
                    {
                        Request.@params.PeriodPrices.Add(new PeriodPrice
                        {
                            ArrivalDate = item.Datum.ToString("yyyy-MM-dd"),
                            ArrivalTimeFrom = item.Accommodatie.Aankomsttijd.Value.ToString("HH:mm"),
                            ArrivalTimeUntil = item.Accommodatie.Aankomsttijd.Value.AddHours(2).ToString("HH:mm"),
                            DepartureDate = item.EindDatum.ToString("yyyy-MM-dd"),
                            DepartureTime = item.Accommodatie.Vertrektijd.Value.ToString("HH:mm"),
                            SalesPrice = item.PrijsWaarde.ToString("0.00", new CultureInfo("sv-SE")).Replace(" ", ""),
                            PurchasePrice = (item.PrijsWaarde * (1 - (item.Accommodatie.ATLCommission / 100))).ToString("0.00", new CultureInfo("sv-SE")).Replace(" ", ""),
                            PurchaseDiscount = 0,
                            Update = "Set"
                        });
                    }

                    // The timeout depends on the original unset flag rather than on unsetFull. So
                    // every request of an unset run gets 3 minutes, not only the first.
                    var client = GetClient(unset ? TimeSpan.FromMinutes(3) : TimeSpan.FromSeconds(30));
                    var response = client.UploadString(url, Request.ToJson());

                    var data = response;
                    var rootObject = data.FromJson<RootObject>();
                    // An error object from the service is rethrown with its message. Any groups
                    // sent before this one stay applied.
                    if (rootObject != null && rootObject.error != null)
                    {
                        throw new Exception(rootObject.error.Message);
                    }
                    if (rootObject != null && rootObject.result.UpdateAccommodation != "OK")
                    {
                        var warnings = string.Empty;
                        if (rootObject.result.Warnings != null)
                        {
                            warnings = string.Join(",", rootObject.result.Warnings.Select(w => w.Message));
                        }
                        throw new Exception($"Fout bij het bijwerken in ATLeisure: {warnings}, probeer het opnieuw.");
                    }
                }
                // Runs after the first request succeeds, so every later group is sent with
                // UnsetAll "No".
                unsetFull = false;
            }
            return true;
        }
        /// <summary>
        /// Uses the same grouping and first-request unset logic as SetPricesPeriod, but sends
        /// nightly prices. Only items with AantalNachten of 1 or less are included, so a group can
        /// be sent with an empty list. Sales and purchase price are both set to PrijsWaarde.
        /// </summary>
        public static bool SetPricesNightly(string aTLUsername, string aTLPassword, string aTLCode, string url, IEnumerable<Boekingstabel> prijzen, bool unset)
        {
            url = String.Format(url, UpdateAccommodationNightPricesV1).ToLower();

            var grouped = prijzen.GroupBy(p => new { p.Datum.Month, p.Datum.Year, p.Datum.DayOfWeek }).ToDictionary(g => g.Key, g => g.ToList());
            var unsetFull = unset;

            foreach (var arrival in grouped)
            {
                {
                    var Request = new Request(aTLUsername, aTLPassword, UpdateAccommodationNightPricesV1);
                    Request.@params.AccommodationId = aTLCode;
                    if (unsetFull)
                    {
                        Request.@params.UnsetAll = "Yes";
                    }
                    else
                    {
                        Request.@params.UnsetAll = "No";
                    }
                    foreach (var item in arrival.Value)
                    {
                        // Items covering more than one night are skipped here.
                        if (item.AantalNachten <= 1)
                        {
                            // Check-in and check-out times are sent only for arrival days; on
                            // other days they stay null. Departure runs in a two-hour window up to
                            // Vertrektijd: 10:00 gives 08:00 to 10:00. A minimum stay is sent only
                            // when it is above 2 nights. Otherwise it is null.
                            Request.@params.NightPrices.Add(new NightPrice
                            {
                                Date = item.Datum.ToString("yyyy-MM-dd"),
                                ArrivalTimeFrom = item.IsAankomstDag ? item.Accommodatie.Aankomsttijd.Value.ToString("HH:mm") : null,
                                ArrivalTimeUntil = item.IsAankomstDag ? item.Accommodatie.Aankomsttijd.Value.AddHours(2).ToString("HH:mm") : null,
                                DepartureTimeFrom = item.IsAankomstDag ? item.Accommodatie.Vertrektijd.Value.AddHours(-2).ToString("HH:mm") : null,
                                DepartureTimeUntil = item.IsAankomstDag ? item.Accommodatie.Vertrektijd.Value.ToString("HH:mm") : null,
                                SalesPrice = (double)item.PrijsWaarde,
                                PurchasePrice = (double)item.PrijsWaarde,
                                MinimumNumberOfNights = item.MinimumAantalNachten > 2 ? item.MinimumAantalNachten : (int?)null,
                                Update = "Set"
                            });
                        }
                    }

                    var client = GetClient(unset ? TimeSpan.FromMinutes(3) : TimeSpan.FromSeconds(30));
                    var response = client.UploadString(url, Request.ToJson());

                    var data = response;
                    var rootObject = data.FromJson<RootObject>();
                    if (rootObject.error != null)
                    {
                        throw new Exception(rootObject.error.Message);
                    }
                    if (rootObject.result.UpdateAccommodation != "OK")
                    {
                        var warnings = string.Empty;
                        if (rootObject.result.Warnings != null)
                        {
                            warnings = string.Join(",", rootObject.result.Warnings.Select(w => w.Message));
                        }
                        throw new Exception($"Fout bij het bijwerken in ATLeisure: {warnings}, probeer het opnieuw.");
                    }
                }
                unsetFull = false;
            }
            return true;
        }

        /// <summary>
        /// Sets or clears unavailability for one date range of a unit. isAvailable true sends
        /// "Unset", which frees the range, and false sends "Set", which blocks it. UnsetAll "No"
        /// leaves the unit's other ranges in place. The method returns true or throws, because a
        /// non-"OK" result throws before the return.
        /// </summary>
        public static bool SetAvailabilityForReservation(string aTLUsername, string aTLPassword, string aTLCode, string url, DateTime arrival, DateTime departure, bool isAvailable)
        {
            url = String.Format(url, UpdateUnitUnavailabilityV1).ToLower(); ;

            var Request = new Request(aTLUsername, aTLPassword, UpdateUnitUnavailabilityV1);
            Request.@params.UnitId = aTLCode;
            Request.@params.UnsetAll = "No";

            // Only the date part is sent. Any time of day in arrival or departure is dropped.
            Request.@params.Unavailability.Add(new Unavailability { FromDate = arrival.ToString("yyyy-MM-dd"), UntilDate = departure.ToString("yyyy-MM-dd"), Update = isAvailable ? "Unset" : "Set" });

            var client = GetClient(TimeSpan.FromSeconds(30));
            var response = client.UploadString(url, Request.ToJson());

            var data = response;
            var rootObject = data.FromJson<RootObject>();
            if (rootObject.error != null)
            {
                throw new Exception(rootObject.error.Message);
            }
            if (rootObject.result.UpdateAccommodation != "OK")
            {
                var warnings = string.Empty;
                if(rootObject.result.Warnings != null)
                {
                    warnings = string.Join(",", rootObject.result.Warnings.Select(w => w.Message));
                }
                throw new Exception($"Fout bij het bijwerken in ATLeisure: {warnings}, probeer het opnieuw.");
            }
            return rootObject.result.UpdateAccommodation == "OK";
        }

        /// <summary>
        /// Replaces the unit's entire unavailability with the given booked periods, because
        /// UnsetAll is "Yes". If every period is skipped, the request still clears all existing
        /// unavailability.
        /// </summary>
        public static bool SetUnAvailability(string aTLUsername, string aTLPassword, string aTLCode, string url, IEnumerable<BookedPeriod> bookedPeriod, ILog log)
        {
            url = String.Format(url, UpdateUnitUnavailabilityV1).ToLower(); ;

            var Request = new Request(aTLUsername, aTLPassword, UpdateUnitUnavailabilityV1);
            Request.@params.UnitId = aTLCode;
            Request.@params.UnsetAll = "Yes";

            foreach (var item in bookedPeriod)
            {
                // Skips periods that have already ended by today and periods where arrival and
                // departure fall on the same day. For example, a stay that departs today is not
                // sent.
                if(item.Departure.Date <= DateTime.Now.Date|| item.Arrival.Date == item.Departure.Date)
                {
                    continue;
                }
                Request.@params.Unavailability.Add(new Unavailability { FromDate = item.Arrival.ToString("yyyy-MM-dd"), UntilDate = item.Departure.ToString("yyyy-MM-dd"), Update = "Set" });
            }

            // This call can carry many periods, so it gets a two-minute timeout instead of the 30
            // seconds used for single updates.
            var client = GetClient(TimeSpan.FromMinutes(2));
            var response = client.UploadString(url, Request.ToJson());

            var data = response;
            var rootObject = data.FromJson<RootObject>();
            if (rootObject.error != null)
            {
                throw new Exception(rootObject.error.Message);
            }
            if (rootObject.result.UpdateAccommodation != "OK")
            {
                var warnings = string.Empty;
                if(rootObject.result.Warnings != null)
                {
                    warnings = string.Join(",", rootObject.result.Warnings.Select(w => w.Message));
                }
                throw new Exception($"Fout bij het bijwerken in ATLeisure: {warnings}, probeer het opnieuw.");
            }
            return rootObject.result.UpdateAccommodation == "OK";
        }
    }
}
