/*
 * Wraps the Airbnb v2 REST API for one host account. It covers token exchange and refresh, pushing
 * nightly prices as LOS records and calendar availability, reading and writing listings, photos,
 * rooms, descriptions and booking, price and availability settings, and handling reservations.
 * Most public calls hand a request lambda to ExecuteWithRefresh. That method builds a fresh
 * JsonHttpClient over one shared static HttpClient, brings the host's token up to date through
 * RefreshToken, sets headers with SetHeadersAirbnbController, and retries after login errors.
 * Token state is kept in three places: the Instelling object, the cache under a per-user key, and
 * whatever the caller's updateToken callback stores. API error bodies are parsed as
 * AirbnbException and rethrown as plain exceptions that carry error_message.
 */
using Garrofen.Data.Models;
using Garrofen.Shared;
using ServiceStack;
using ServiceStack.Caching;
using ServiceStack.Text;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Threading.Tasks;
using Garrofen.Airbnb.Models;
using System.Net.Http.Headers;
using System.Net.Http;
using WebServiceException = ServiceStack.WebServiceException;

namespace Garrofen.Airbnb
{
    /// <summary>
    /// Holds no per-host state of its own. Every token refresh mutates the Instelling passed in, so
    /// later calls see the new access token and expiry only if they receive the same instance.
    /// </summary>
    public static class AirbnbController
    {
        /// <summary>
        /// Every JsonHttpClient here is built on this base address, and relative paths, such as the
        /// booking_settings route in AirbnbListingBookingSettings, are resolved against it.
        /// </summary>
        private const string AirbnbApiUrl = "https://api.airbnb.com/v2/";

        /// <summary>
        /// Reused by every wrapper so connections are not opened per call. Each wrapper detaches it
        /// again before being disposed.
        /// </summary>
        private static HttpClient _HttpClient { get; set; } = new HttpClient();

        /// <summary>
        /// Can run several times on the same wrapper during the retries in ExecuteWithRefresh. With
        /// an empty token it authenticates the app with Basic client credentials; otherwise it
        /// sends the user's OAuth token. The name argument chooses between built-in test
        /// credentials and the environment-variable ones.
        /// </summary>
        private static void SetHeadersAirbnbController(JsonHttpClient airbnbHttpClient, string token, string name = "")
        {
            airbnbHttpClient.HttpClient = _HttpClient;
            airbnbHttpClient.AlwaysSendBasicAuthHeader = true;
            // Each managed header is removed before it is added, so a retry does not stack a
            // second value under the same name.
            airbnbHttpClient.Headers.Remove("X-Airbnb-API-Key");
            airbnbHttpClient.Headers.Remove("Authorization");
            airbnbHttpClient.Headers.Remove("X-Airbnb-OAuth-Token");
            airbnbHttpClient.Headers.Remove("User-Agent");
            airbnbHttpClient.Headers.Remove("X-AIRBNB-REQ-API-VERSION");

            // A settings name equal to the fixed host name switches the API key (and the Basic
            // secret below) to built-in test values. Every other name uses the client id from the
            // AirBnbClientID environment variable.
            if (name == "Sample Host")
                airbnbHttpClient.Headers.Add("X-Airbnb-API-Key", "YOUR_TEST_API_KEY");
            else
                airbnbHttpClient.Headers.Add("X-Airbnb-API-Key", Environment.GetEnvironmentVariable("AirBnbClientID"));

            airbnbHttpClient.Headers.Add("User-Agent", "Garrofen");
            airbnbHttpClient.Headers.Add("X-AIRBNB-REQ-API-VERSION", "2023.06.30");

            // No user token yet (code exchange or refresh grant), so the app authenticates as
            // itself with "clientId:clientSecret", UTF-8 encoded and then Base64 encoded, in a
            // Basic Authorization header.
            if (string.IsNullOrWhiteSpace(token))
            {
                string s = Environment.GetEnvironmentVariable("AirBnbClientID") + ":" + Environment.GetEnvironmentVariable("AirBnbClientSecret");
                if (name == "Sample Host")
                    s = "YOUR_TEST_API_KEY" + ":" + "YOUR_TEST_API_SECRET";

                airbnbHttpClient.AddHeader("Authorization", "Basic " + Convert.ToBase64String(Encoding.UTF8.GetBytes(s)));
            }
            else
                airbnbHttpClient.AddHeader("X-Airbnb-OAuth-Token", token);
        }

        /// <summary>
        /// Exchanges an OAuth authorization code for a token pair. It neither reads nor writes the
        /// cache and calls no updateToken callback, so the caller must store the returned token
        /// itself. API failures come back as an Exception whose message is the API's error_message,
        /// with the WebServiceException as inner exception.
        /// </summary>
        public static async Task<AirbnbAccessToken> GetAccessToken(string code)
        {
            // Uses its own wrapper rather than ExecuteWithRefresh, because there is no user token
            // yet to refresh.
            var httpClient = new JsonHttpClient(AirbnbApiUrl);
            try
            {
                // An empty token plus the default empty name selects Basic auth with the
                // environment credentials.
                SetHeadersAirbnbController(httpClient, string.Empty);
                return await httpClient.PostAsync(new GetToken() { code = code });
            }
            catch (WebServiceException ex)
            {
                throw new Exception(ex.ResponseBody.FromJson<AirbnbException>().error_message, ex);
            }
            finally
            {
                // Detaching before Dispose keeps the shared static HttpClient out of the wrapper's
                // disposal, so later calls can still use it.
                httpClient.HttpClient = null;
                httpClient.Dispose();
            }
        }

        /// <summary>
        /// Brings the access token in settings up to date in two steps. First it adopts a cached
        /// token that expires later than the stored one. Then, if the stored token expires within
        /// five minutes, it takes the cached token when one was found, or otherwise requests a new
        /// one with the refresh token. Each change is copied into settings and passed to
        /// updateToken. Example: stored expiry 12:03 and now 12:00 gives nowPl5Min 12:05, which is
        /// later than 12:03, so a refresh happens.
        /// </summary>
        private static async Task RefreshToken(Instelling settings, Action<AirbnbAccessToken> updateToken, ICacheClient cacheClient, bool clearCache = false)
        {
            var nowPl5Min = DateTime.UtcNow.AddMinutes(5);
            // The key is per Airbnb user id, so all listings of one host share a cached token.
            // ExecuteWithRefresh builds the same string when it evicts the entry.
            var cacheKey = $"airac_{settings.AirbnbUseridstr}";

            var cachetoken = cacheClient.Get<AirbnbAccessToken>(cacheKey);
            if (cachetoken != null)
            {
                // expires_at is in Unix seconds. The cached token is adopted only when it expires
                // strictly later than the stored one, so an older cache entry does not replace a
                // newer token in settings.
                if (settings.AirbnbnTokenExpiresAtUtc < DateTimeOffset.FromUnixTimeSeconds(cachetoken.expires_at).UtcDateTime)
                {
                    settings.AirbnbAccesstoken = cachetoken.access_token;
                    settings.AirbnbnTokenExpiresAtUtc = DateTimeOffset.FromUnixTimeSeconds(cachetoken.expires_at).UtcDateTime;
                    updateToken(cachetoken);
                }
            }

            // The five-minute margin treats a token that is about to expire as already expired.
            // ExecuteWithRefresh forces this branch by setting the expiry five minutes in the
            // past.
            if (nowPl5Min > settings.AirbnbnTokenExpiresAtUtc)
            {
                if (clearCache)
                    cacheClient.Remove(cacheKey);

                AirbnbAccessToken newtoken;
                // The refresh grant is sent only when the cache lookup above found nothing. It
                // authenticates with Basic client credentials plus the stored refresh token.
                if (cachetoken == null)
                {
                    var httpClient = new JsonHttpClient(AirbnbApiUrl);
                    try
                    {
                        SetHeadersAirbnbController(httpClient, string.Empty, settings.Naam);
                        newtoken = await httpClient.PostAsync(new GetToken() { refresh_token = settings.AirbnbRefreshtoken });
                        var exp = DateTimeOffset.FromUnixTimeSeconds(newtoken.expires_at).UtcDateTime;
                        // The new token is cached until its own expires_at, so other calls for the
                        // same user reuse it instead of refreshing again.
                        cacheClient.Add(cacheKey, newtoken, exp);
                    }
                    finally
                    {
                        httpClient.HttpClient = null;
                        httpClient.Dispose();
                    }
                }
                else
                    newtoken = cachetoken;

                // Settings are written before the callback, and the header setup that follows in
                // ExecuteWithRefresh reads AirbnbAccesstoken from them.
                settings.AirbnbAccesstoken = newtoken.access_token;
                settings.AirbnbnTokenExpiresAtUtc = DateTimeOffset.FromUnixTimeSeconds(newtoken.expires_at).UtcDateTime;
                updateToken(newtoken);
            }
        }

        /// <summary>
        /// Builds one LOS update for a listing, with one CSV row per day and guest count in the
        /// form "date,guests,nights,price,nights,price,...". Only days from today up to the cutoff
        /// are included. Days in syncFrom..syncUntil without price rows get a placeholder record.
        /// Everything is sent in a single PUT. Returns true on success or when prices is empty;
        /// otherwise throws.
        /// </summary>
        public static async Task<bool> UpdatePrices(Instelling settings,
                                                    List<Boekingstabel> prices,
                                                    DateTime syncFrom,
                                                    DateTime syncUntil,
                                                    string listingId,
                                                    int minPersons,
                                                    int maxPersons,
                                                    bool fullUpdate,
                                                    Action<AirbnbAccessToken> updateToken,
                                                    ICacheClient cacheClient)
        {
            // Used only for the per-guest fields of the placeholder record below.
            int extraPrice = 999999;
            // An empty list returns without any request, even if syncFrom..syncUntil would have
            // produced placeholder days.
            if (!prices.Any())
                return true;

            // Price rows later than 18 months minus 7 days from now are dropped before grouping.
            var until = DateTime.UtcNow.AddMonths(18).AddDays(-7);
            prices = prices.Where(p => p.Datum <= until).ToList();

            try
            {
                var request = new GetListings.UpdateLOSRecords
                {
                    listing_id = listingId,
                    full_update = fullUpdate,
                    version = 2
                };
                // LINQ GroupBy keeps source order, so each day's list starts in date order. It is
                // still re-sorted by night count before rows are written.
                prices.Sort((a, b) => a.Datum.CompareTo(b.Datum));

                // Date strips the time, so one dictionary entry holds all of a day's price rows,
                // each for a different night count.
                var boekingslijnen =
                prices
                .GroupBy(p => p.Datum.Date)
                .ToDictionary(d => d.Key, d => d.ToList());

                var sb = new StringBuilder();
                int losrecord = 0;

                // Every day from syncFrom through syncUntil with no price row is mapped to the
                // placeholder list, so such days still produce rows. All of those days share the
                // same list instance.
                var dagnummer = syncFrom;
                var lastdag = syncUntil;
                var mockprijss = new List<Boekingstabel>();
                // Placeholder: 999 nights at PrijsWaarde 999999, with single, triple and quad set
                // to the same value and ExtraPerson left unset. Because those fields equal
                // PrijsWaarde, every guest count falls to the basic branch and writes
                // "D,n,999,999999,1000,0".
                mockprijss.Add(new Boekingstabel()
                {
                    AantalNachten = 999,
                    PrijsWaarde = 999999,
                    SingleStay = extraPrice,
                    TripleStay = extraPrice,
                    QuadStay = extraPrice,
                });

                // Inclusive of syncUntil; syncFrom keeps its time of day, and only .Date is used
                // as the key.
                while (dagnummer <= lastdag)
                {
                    if (!boekingslijnen.ContainsKey(dagnummer.Date))
                        boekingslijnen.Add(dagnummer.Date, mockprijss);

                    dagnummer = dagnummer.AddDays(1);
                }

                var now = DateTime.Now.AddMonths(18).AddDays(-1); // Airbnb is niet lief voor prijsrecords langer dan 18 maanden

                foreach (var recordset in boekingslijnen)
                {
                    // Days on or after the cutoff are skipped.
                    if (now <= recordset.Key)
                        continue;

                    var forDate = recordset.Key;
                    // Days before today (UTC) produce no rows.
                    if (forDate >= DateTime.UtcNow.Date)
                    {
                        int numpersons = minPersons;

                        // Ascending night order is required by the gap filling below, which only
                        // fills night counts between the previous record and the current one.
                        recordset.Value.Sort((a, b) => a.AantalNachten.CompareTo(b.AantalNachten));
                        while (numpersons <= maxPersons)
                        {
                            // A new row starts for each guest count with "yyyy-MM-dd,guests".
                            sb = new StringBuilder();
                            sb.Append($"{recordset.Key:yyyy-MM-dd},");
                            sb.Append($"{numpersons}");
                            // losrecord holds the last night count written. 0 means none yet, so
                            // nothing is filled in before the first record.
                            losrecord = 0;

                            foreach (var resRecord in recordset.Value)
                            {
                                // Skipped night counts between two records are written with price
                                // 0. Example: records for 1 night at 100 and 3 nights at 270, with
                                // 2 guests, give "D,2,1,100,2,0,3,270,4,0".
                                while (losrecord > 0 && losrecord + 1 < resRecord.AantalNachten)
                                {
                                    sb.Append($",{losrecord + 1},{0}");
                                    losrecord++;
                                }

                                // Price per guest count. An explicit single, triple or quad price
                                // is used when it differs from the base. One or two guests, or no
                                // ExtraPerson, use the base. Otherwise the price is base + (guests
                                // − 2) × ExtraPerson; for example, 5 guests, base 100 and
                                // ExtraPerson 15 give 145. The "0" format writes whole numbers
                                // with no decimals.
                                if (numpersons == 1 && resRecord.SingleStay.GetValueOrDefault() != resRecord.PrijsWaarde)
                                    sb.Append($",{resRecord.AantalNachten},{resRecord.SingleStay:0}");
                                else if (numpersons == 3 && resRecord.TripleStay.GetValueOrDefault() != resRecord.PrijsWaarde)
                                    sb.Append($",{resRecord.AantalNachten},{resRecord.TripleStay:0}");
                                else if (numpersons == 4 && resRecord.QuadStay.GetValueOrDefault() != resRecord.PrijsWaarde)
                                    sb.Append($",{resRecord.AantalNachten},{resRecord.QuadStay:0}");
                                else if (numpersons <= 2 || resRecord.ExtraPerson.GetValueOrDefault() == 0) //basic price 
                                    sb.Append($",{resRecord.AantalNachten},{resRecord.PrijsWaarde:0}");
                                else //Extra persons
                                    sb.Append($",{resRecord.AantalNachten},{resRecord.PrijsWaarde + ((numpersons - 2) * resRecord.ExtraPerson):0}");

                                // The next record's gap filling starts from this night count.
                                losrecord = resRecord.AantalNachten;
                            }
                            // After the last record one more night count is closed with price 0,
                            // as with ",4,0" in the example above.
                            losrecord++;
                            sb.Append($",{losrecord},{0}");

                            // Each finished row becomes one entry of los_records in the single
                            // request.
                            request.los_records.Add(sb.ToString());

                            // If any record of the day has an extra-person, triple or quad price
                            // above zero, every guest count from min to max gets its own row.
                            // Otherwise only min and max do: min 1 and max 6 give rows for 1 and
                            // 6, and min equal to max gives a single row.
                            if (recordset.Value.Any(p => (p.ExtraPerson ?? 0) > 0 || (p.TripleStay ?? 0) > 0 || (p.QuadStay ?? 0) > 0))
                                ++numpersons;
                            else if (numpersons < maxPersons)
                                numpersons = maxPersons;
                            else
                                ++numpersons;
                        }
                    }
                }

                // The non-generic ExecuteWithRefresh rethrows non-login WebServiceExceptions
                // unchanged, which lets the catch below read ResponseBody.
                await ExecuteWithRefresh((httpClient) => httpClient.PutAsync(request), settings, updateToken, cacheClient);
                return true;
            }
            catch (WebServiceException ex)
            {
                // When the listing is not yet on the LOS pricing model, a request switches it to
                // LOS_RECORD with incompatible settings cleared. The original error is still
                // thrown afterwards, so the prices are not resent within this call.
                if (ex.ResponseBody.Contains("pricing_availability_model_type needs to be specified before using this endpoint") || ex.ResponseBody.Contains("Listings of different pricing_availability_model_type can not use this endpoint."))
                {
                    var losType = new GetListings.UpdatePnAType
                    {
                        listing_id = listingId,
                        pricing_availability_model_type = "LOS_RECORD",
                        in_model_transition = false,
                        clear_incompatible_settings = true
                    };

                    await ExecuteWithRefresh((httpClient) => httpClient.PutAsync(losType), settings, updateToken, cacheClient);
                }
                // Every WebServiceException ends here. The body is parsed as AirbnbException, and
                // error_message becomes the message of the thrown Exception.
                throw new Exception(ex.ResponseBody.FromJson<AirbnbException>().error_message, ex);
            }
        }

        /// <summary>
        /// Runs the action with a fresh wrapper and an up-to-date token. A login error ("Please
        /// login to continue" or "Unauthorized") forces a refresh and one retry. If that retry
        /// throws a WebServiceException, the cache entry is evicted, the token is refreshed again,
        /// and a last attempt is made; failures there propagate. Other WebServiceExceptions are
        /// rethrown unchanged. The same wrapper is used for every attempt, which is why headers are
        /// reset each time.
        /// </summary>
        private static async Task ExecuteWithRefresh(
                                                    Func<JsonHttpClient, Task> action, Instelling settings, Action<AirbnbAccessToken> updateToken, ICacheClient cacheClient)
        {
            var client = new JsonHttpClient(AirbnbApiUrl);

            try
            {
                // The token must be current before the headers are set, because
                // SetHeadersAirbnbController copies AirbnbAccesstoken into the OAuth header.
                await RefreshToken(settings, updateToken, cacheClient);
                SetHeadersAirbnbController(client, settings.AirbnbAccesstoken, settings.Naam);

                await action(client);
            }
            catch (WebServiceException ex)
            {
                var error = ex.ResponseBody.FromJson<AirbnbException>().error_message;
                if (error.Contains("Please login to continue") || error.Contains("Unauthorized"))
                {
                    try
                    {
                        // Setting the expiry five minutes in the past makes RefreshToken's margin
                        // check pass, so a token is fetched or taken from the cache even though
                        // the stored one looked valid.
                        settings.AirbnbnTokenExpiresAtUtc = DateTime.UtcNow.AddMinutes(-5);
                        await RefreshToken(settings, updateToken, cacheClient, true);
                        SetHeadersAirbnbController(client, settings.AirbnbAccesstoken, settings.Naam);

                        await action(client);
                    }
                    catch (WebServiceException)
                    {
                        // The cached token may be the one that was rejected, so its key is removed
                        // first. RefreshToken then finds no cached token and requests a new one
                        // with the refresh token.
                        settings.AirbnbnTokenExpiresAtUtc = DateTime.UtcNow.AddMinutes(-5);
                        var cacheKey = $"airac_{settings.AirbnbUseridstr}";
                        cacheClient.Remove(cacheKey);
                        await RefreshToken(settings, updateToken, cacheClient, true);
                        SetHeadersAirbnbController(client, settings.AirbnbAccesstoken, settings.Naam);
                        await action(client);
                    }
                }
                else
                    throw;
            }
            finally
            {
                // Detached for the same reason as in GetAccessToken: disposing the wrapper must
                // leave the shared client usable.
                client.HttpClient = null;
                client.Dispose();
            }
        }

        /// <summary>
        /// Same login-retry sequence as the non-generic overload, but it returns the action's
        /// result. Non-login errors from the first attempt are wrapped in a plain Exception
        /// carrying error_message, so the WebServiceException catch blocks in the callers only see
        /// failures from the retry attempts.
        /// </summary>
        private static async Task<T> ExecuteWithRefresh<T>(
                                                          Func<JsonHttpClient, Task<T>> action, Instelling settings, Action<AirbnbAccessToken> updateToken, ICacheClient cacheClient)
        {
            var httpClient = new JsonHttpClient(AirbnbApiUrl);
            try
            {
                await RefreshToken(settings, updateToken, cacheClient);
                SetHeadersAirbnbController(httpClient, settings.AirbnbAccesstoken, settings.Naam);
                return await action(httpClient);
            }
            catch (WebServiceException ex)
            {
                var message = ex.ResponseBody.FromJson<AirbnbException>().error_message;
                if (message.Contains("Please login to continue") || message.Contains("Unauthorized"))
                {
                    try
                    {
                        settings.AirbnbnTokenExpiresAtUtc = DateTime.UtcNow.AddMinutes(-5);
                        await RefreshToken(settings, updateToken, cacheClient, true);
                        SetHeadersAirbnbController(httpClient, settings.AirbnbAccesstoken, settings.Naam);
                        return await action(httpClient);
                    }
                    catch (WebServiceException)
                    {
                        settings.AirbnbnTokenExpiresAtUtc = DateTime.UtcNow.AddMinutes(-5);
                        var cacheKey = $"airac_{settings.AirbnbUseridstr}";
                        cacheClient.Remove(cacheKey);
                        await RefreshToken(settings, updateToken, cacheClient, true);
                        SetHeadersAirbnbController(httpClient, settings.AirbnbAccesstoken, settings.Naam);
                        return await action(httpClient);
                    }
                }
                else
                    throw new Exception(message, ex);
            }
            finally
            {
                httpClient.HttpClient = null;
                httpClient.Dispose();
            }
        }

        /// <summary>
        /// Sends calendar availability for one listing in one POST. Allotments are grouped by their
        /// Availability value, and each group becomes one operation listing its days or ranges. The
        /// request carries a single listing id, parsed as long from the first allotment's Id.
        /// </summary>
        public static async Task<bool> UpdateAvailability(Instelling settings,
                                                          IEnumerable<AllotmentBase> allotments,
                                                          Action<AirbnbAccessToken> updateToken,
                                                          ICacheClient cacheClient)
        {
            if (!allotments.Any())
                return true;

            // Allotments that start or end after the cutoff are dropped. A range that crosses the
            // cutoff is dropped whole, not trimmed.
            var until = DateTime.UtcNow.AddMonths(18).AddDays(-7);
            allotments = allotments.Where(a => a.Start <= until && a.End <= until).ToList();

            try
            {
                var request = new GetListings.UpdateCalendar
                {
                    listing_id = long.Parse(allotments.First().Id),
                    operations = new List<GetListings.Operation>()
                };

                foreach (var group in allotments.GroupBy(a => a.Availability))
                {
                    var op = new GetListings.Operation
                    {
                        availability = (int.Parse(group.Key) == 0 ? "unavailable" : "default")
                    };

                    foreach (var allotment in group)
                    {
                        // A one-day allotment is written as a single yyyy-MM-dd date; a longer one
                        // as "start:end" with both dates in that format.
                        if (allotment.Start == allotment.End)
                            op.dates.Add($"{allotment.Start:yyyy-MM-dd}");
                        else
                            op.dates.Add($"{allotment.Start:yyyy-MM-dd}:{allotment.End:yyyy-MM-dd}");
                    }

                    request.operations.Add(op);
                }

                await ExecuteWithRefresh((httpClient) => httpClient.PostAsync(request), settings, updateToken, cacheClient);
                return true;
            }
            catch (WebServiceException ex)
            {
                // Same model switch as in UpdatePrices, with the listing id passed as the unparsed
                // string Id. The error is still rethrown.
                if (ex.ResponseBody.Contains("pricing_availability_model_type needs to be specified before using this endpoint") || ex.ResponseBody.Contains("Listings of different pricing_availability_model_type can not use this endpoint."))
                {
                    var losType = new GetListings.UpdatePnAType
                    {
                        listing_id = allotments.First().Id,
                        pricing_availability_model_type = "LOS_RECORD",
                        in_model_transition = false,
                        clear_incompatible_settings = true
                    };

                    await ExecuteWithRefresh((httpClient) => httpClient.PutAsync(losType), settings, updateToken, cacheClient);
                }
                throw new Exception(ex.ResponseBody.FromJson<AirbnbException>().error_message, ex);
            }
        }

        /// <summary>
        /// Sets has_availability and the synchronization category on a listing. When it is not
        /// available, the category is sent as an explicit null.
        /// </summary>
        public static async Task<bool> ConnectListing(Instelling settings,
                                                      bool isAvailable,
                                                      string airbnbListingId,
                                                      Action<AirbnbAccessToken> updateToken,
                                                      ICacheClient cacheClient,
                                                      string syncCategory = "sync_rates_and_availability")
        {
            try
            {
                var request = new UpdateListing { listing_id = airbnbListingId, has_availability = isAvailable, synchronization_category = syncCategory };
                if (!isAvailable)
                    request.synchronization_category = null; // channel manager id onnodig bij niet available

                // IncludeNullValues writes the nulled synchronization_category instead of omitting
                // it. Disposing the scope restores the previous serializer configuration.
                using (JsConfig.With(new Config { IncludeNullValues = true }))
                {
                    await ExecuteWithRefresh((httpClient) => httpClient.PutAsync(request), settings, updateToken, cacheClient);
                }
                return true;
            }
            catch (WebServiceException ex)
            {
                throw new Exception(ex.ResponseBody.FromJson<AirbnbException>().error_message, ex);
            }
        }

        /// <summary>
        /// Creates a listing from its name alone and returns the API's result object.
        /// </summary>
        public static async Task<ListingResult> CreateListing(Instelling settings, string name, Action<AirbnbAccessToken> updateToken, ICacheClient cacheClient)
        {
            try
            {
                return await ExecuteWithRefresh((httpClient) => httpClient.PostAsync(new GetListings.CreateListings { name = name }), settings, updateToken, cacheClient);
            }
            catch (WebServiceException ex)
            {
                throw new Exception(ex.ResponseBody.FromJson<AirbnbException>().error_message, ex);
            }
        }

        /// <summary>
        /// Clears common_spaces_shared_with_category on the caller's object before the PUT. Under
        /// ServiceStack's default settings, which omit null values, the field is left out of the
        /// body.
        /// </summary>
        public static async Task<AirbnbListing> UpdateListing(Instelling settings, PostAirbnbListing listing, Action<AirbnbAccessToken> updateToken, ICacheClient cacheClient)
        {
            try
            {
                listing.common_spaces_shared_with_category = null;
                return await ExecuteWithRefresh((httpClient) => httpClient.PutAsync<AirbnbListing>(listing), settings, updateToken, cacheClient);
            }
            catch (WebServiceException ex)
            {
                throw new Exception(ex.ResponseBody.FromJson<AirbnbException>().error_message, ex);
            }
        }

        /// <summary>
        /// Overload for the sync-category DTO; the updated listing is returned unchanged from the
        /// API.
        /// </summary>
        public static async Task<AirbnbListing> UpdateListing(Instelling settings, UpdateSyncCategory listing, Action<AirbnbAccessToken> updateToken, ICacheClient cacheClient)
        {
            try
            {
                return await ExecuteWithRefresh((httpClient) => httpClient.PutAsync<AirbnbListing>(listing), settings, updateToken, cacheClient);
            }
            catch (WebServiceException ex)
            {
                throw new Exception(ex.ResponseBody.FromJson<AirbnbException>().error_message, ex);
            }
        }

        /// <summary>
        /// The photo object itself is posted, and the created photo result is returned.
        /// </summary>
        public static async Task<ListingPhotoResult> CreatePhoto(Instelling settings, AirbnbPhoto listing, Action<AirbnbAccessToken> updateToken, ICacheClient cacheClient)
        {
            try
            {
                return await ExecuteWithRefresh((httpClient) => httpClient.PostAsync<ListingPhotoResult>(listing), settings, updateToken, cacheClient);
            }
            catch (WebServiceException ex)
            {
                throw new Exception(ex.ResponseBody.FromJson<AirbnbException>().error_message, ex);
            }
        }

        /// <summary>
        /// PUT with the same photo type; the response is read as a raw string rather than a DTO.
        /// </summary>
        public static async Task<string> UpdatePhoto(Instelling settings, AirbnbPhoto listing, Action<AirbnbAccessToken> updateToken, ICacheClient cacheClient)
        {
            try
            {
                return await ExecuteWithRefresh((httpClient) => httpClient.PutAsync<string>(listing), settings, updateToken, cacheClient);
            }
            catch (WebServiceException ex)
            {
                throw new Exception(ex.ResponseBody.FromJson<AirbnbException>().error_message, ex);
            }
        }

        /// <summary>
        /// DELETE built from the photo object; the raw response string is returned.
        /// </summary>
        public static async Task<string> DeletePhoto(Instelling settings, AirbnbPhoto listing, Action<AirbnbAccessToken> updateToken, ICacheClient cacheClient)
        {
            try
            {
                return await ExecuteWithRefresh((httpClient) => httpClient.DeleteAsync<string>(listing), settings, updateToken, cacheClient);
            }
            catch (WebServiceException ex)
            {
                throw new Exception(ex.ResponseBody.FromJson<AirbnbException>().error_message, ex);
            }
        }

        /// <summary>
        /// The room object is posted, and the created room result is returned.
        /// </summary>
        public static async Task<ListingRoomResult> CreateRoom(Instelling settings, AirbnbRoom listing, Action<AirbnbAccessToken> updateToken, ICacheClient cacheClient)
        {
            try
            {
                return await ExecuteWithRefresh((httpClient) => httpClient.PostAsync<ListingRoomResult>(listing), settings, updateToken, cacheClient);
            }
            catch (WebServiceException ex)
            {
                throw new Exception(ex.ResponseBody.FromJson<AirbnbException>().error_message, ex);
            }
        }

        /// <summary>
        /// PUT with the room object; the response is returned as a raw string.
        /// </summary>
        public static async Task<string> UpdateRoom(Instelling settings, AirbnbRoom listing, Action<AirbnbAccessToken> updateToken, ICacheClient cacheClient)
        {
            try
            {
                return await ExecuteWithRefresh((httpClient) => httpClient.PutAsync<string>(listing), settings, updateToken, cacheClient);
            }
            catch (WebServiceException ex)
            {
                throw new Exception(ex.ResponseBody.FromJson<AirbnbException>().error_message, ex);
            }
        }

        /// <summary>
        /// DELETE built from the room object; the raw response string is returned.
        /// </summary>
        public static async Task<string> DeleteRoom(Instelling settings, AirbnbRoom listing, Action<AirbnbAccessToken> updateToken, ICacheClient cacheClient)
        {
            try
            {
                return await ExecuteWithRefresh((httpClient) => httpClient.DeleteAsync<string>(listing), settings, updateToken, cacheClient);
            }
            catch (WebServiceException ex)
            {
                throw new Exception(ex.ResponseBody.FromJson<AirbnbException>().error_message, ex);
            }
        }

        /// <summary>
        /// Descriptions are sent as a PUT; the reply is passed back as a raw string.
        /// </summary>
        public static async Task<string> UpdateDescriptions(Instelling settings, PostAirbnbDescriptions listing, Action<AirbnbAccessToken> updateToken, ICacheClient cacheClient)
        {
            try
            {
                return await ExecuteWithRefresh((httpClient) => httpClient.PutAsync<string>(listing), settings, updateToken, cacheClient);
            }
            catch (WebServiceException ex)
            {
                throw new Exception(ex.ResponseBody.FromJson<AirbnbException>().error_message, ex);
            }
        }

        /// <summary>
        /// With a listingid it returns that one listing in a one-element list. Otherwise it pages
        /// through all of the user's listings, limit per page, following next_cursor until it is
        /// null; two pages mean two requests.
        /// </summary>
        public static async Task<List<AirbnbListing>> GetListings(Instelling settings, string listingid, int limit, Action<AirbnbAccessToken> updateToken, ICacheClient cacheClient)
        {
            try
            {
                var result = new List<AirbnbListing>();
                // The empty string only lets the loop start. It is turned into null before the
                // first request, so that request carries no cursor.
                var nextCursor = string.Empty;
                while (nextCursor != null)
                {
                    if (nextCursor == string.Empty)
                        nextCursor = null;

                    if (!string.IsNullOrWhiteSpace(listingid))
                    {
                        var l = await ExecuteWithRefresh((httpClient) => httpClient.GetAsync(new GetListing { listing_id = listingid }), settings, updateToken, cacheClient);
                        result.Add(l.listing);
                        // A single-listing lookup ends the loop after one request.
                        nextCursor = null;
                    }
                    else
                    {
                        var p = await ExecuteWithRefresh((httpClient) => httpClient.GetAsync(new GetListings { user_id = settings.AirbnbUseridstr, _cursor = nextCursor, _limit = limit }), settings, updateToken, cacheClient);
                        result.AddRange(p.listings);
                        // A null next_cursor from the API ends the loop.
                        nextCursor = p.paging.next_cursor;
                    }
                }
                return result;
            }
            catch (WebServiceException ex)
            {
                throw new Exception(ex.ResponseBody.FromJson<AirbnbException>().error_message, ex);
            }
        }

        /// <summary>
        /// Reads a listing's booking settings when updateSettings is false. Otherwise it writes
        /// them and returns the settings object it was given, not the API's reply.
        /// </summary>
        public static async Task<ListingBookingSettings> AirbnbListingBookingSettings( Instelling setting,
                          string listingId,
                          ListingBookingSettings settings,
                          bool updateSettings,
                          Action<AirbnbAccessToken> updateToken,
                          ICacheClient cacheClient)
        {
            try
            {
                if (!updateSettings)
                {
                    return await ExecuteWithRefresh((httpClient) => httpClient.GetAsync(new GetBookingSettings { listing_id = listingId }), setting, updateToken, cacheClient);
                }
                else
                {
                    // The listing is requested first so that its current synchronization category
                    // can be put back after the PUT.
                    var listing = GetListings(setting, listingId, 1, updateToken, cacheClient);
                    // The category is switched to "sync_all" around the booking-settings PUT, then
                    // restored below.
                    await ConnectListing(setting, true, listingId, updateToken, cacheClient, "sync_all");

                    // A JSON round trip copies booking_setting into a BookingSetting DTO through
                    // matching field names.
                    var booksettings = settings.booking_setting.ToJson().FromJson<BookingSetting>();
                    // Uses an explicit relative path with the listing id instead of a route taken
                    // from the DTO.
                    await ExecuteWithRefresh((httpClient) => httpClient.PutAsync<BookingSetting>($"/booking_settings/{listingId}", booksettings), setting, updateToken, cacheClient);

                    // Restores the category read before the switch, from the first (and only)
                    // listing returned.
                    await ConnectListing(setting, true, listingId, updateToken, cacheClient, listing.Result.FirstOrDefault().synchronization_category);

                    return settings;
                }
            }
            catch (WebServiceException ex)
            {
                throw new Exception(ex.ResponseBody.FromJson<AirbnbException>().error_message, ex);
            }
        }

        /// <summary>
        /// Reads the price settings, or writes them and returns the given settings object
        /// unchanged.
        /// </summary>
        public static async Task<ListingPriceSettings> AirbnbListingPriceSettings(Instelling setting,
                                  string listingId,
                                  ListingPriceSettings settings,
                                  bool updateSettings,
                                  Action<AirbnbAccessToken> updateToken,
                                  ICacheClient cacheClient)
        {
            try
            {
                if (!updateSettings)
                {
                    return await ExecuteWithRefresh((httpClient) => httpClient.GetAsync(new GetPriceSettings { listing_id = listingId }), setting, updateToken, cacheClient);
                }
                else
                {
                    using (JsConfig.With(new Config { IncludeNullValues = true }))
                    {
                        // The JSON round trip copies pricing_setting into the PricingSetting DTO
                        // that is sent.
                        var booksettings = settings.pricing_setting.ToJson().FromJson<PricingSetting>();

                        // Only one pass_through_tax of the same tax_type.
                        booksettings.pass_through_taxes = booksettings.pass_through_taxes.GroupBy(g => g.tax_type).Select(g => g.First()).ToList();
                        // Only one standard_fee of the same fee_type.
                        booksettings.standard_fees = booksettings.standard_fees.GroupBy(g => g.fee_type).Select(g => g.First()).ToList();

                        // When a tax declares it has no business tax id or no tot registration id,
                        // the matching id field is nulled, so the declaration and the id are not
                        // both sent.
                        foreach (var tax in booksettings.pass_through_taxes)
                        {
                            if (tax.no_business_tax_id_declaration)
                                tax.business_tax_id = null;

                            if (tax.no_tot_registration_id_declaration)
                                tax.tot_registration_id = null;
                        }

                        booksettings.listing_currency = null; //cant be overwritten

                        // Sent inside the IncludeNullValues scope, so the fields nulled above go
                        // out as explicit nulls.
                        await ExecuteWithRefresh((httpClient) => httpClient.PutAsync<PricingSetting>(booksettings), setting, updateToken, cacheClient);

                        return settings;
                    }
                }
            }
            catch (WebServiceException ex)
            {
                throw new Exception(ex.ResponseBody.FromJson<AirbnbException>().error_message, ex);
            }
        }

        /// <summary>
        /// Reads the availability settings, or writes the availability rule and returns the given
        /// settings object.
        /// </summary>
        public static async Task<AvailabilitySetting> AirbnbListingAvailabilitySettings(Instelling setting,                                    
                                    string listingId,
                                    AvailabilitySetting settings,
                                    bool updateSettings,
                                    Action<AirbnbAccessToken> updateToken,
                                    ICacheClient cacheClient)
        {
            try
            {
                if (!updateSettings)
                {
                    return await ExecuteWithRefresh((httpClient) => httpClient.GetAsync(new GetAvailabilitySettings { listing_id = listingId }), setting, updateToken, cacheClient);
                }
                else
                {
                    // The JSON round trip copies availability_rule into the AvailabilityRule DTO
                    // that is sent.
                    var booksettings = settings.availability_rule.ToJson().FromJson<AvailabilityRule>();

                    // The DateTime serializer is global. It is switched to date-only yyyy-MM-dd
                    // for this PUT and restored in finally, even when the request throws.
                    var oldDateTimeFn = JsConfig<DateTime>.SerializeFn;
                    try
                    {
                        JsConfig<DateTime>.SerializeFn = d => d.ToString("yyyy-MM-dd");
                        await ExecuteWithRefresh((httpClient) => httpClient.PutAsync<AvailabilityRule>(booksettings), setting, updateToken, cacheClient);
                    }
                    finally
                    {
                        JsConfig<DateTime>.SerializeFn = oldDateTimeFn;
                    }
                    return settings;
                }
            }
            catch (WebServiceException ex)
            {
                throw new Exception(ex.ResponseBody.FromJson<AirbnbException>().error_message, ex);
            }
        }

        /// <summary>
        /// Fetches a reservation by confirmation code and returns only its reservation member.
        /// </summary>
        public static async Task<Reservation> GetReservationDetails(Instelling settings,  string confirmationCode, Action<AirbnbAccessToken> updateToken, ICacheClient cacheClient)
        {
            try
            {
                return (await ExecuteWithRefresh((httpClient) => httpClient.GetAsync(new GetListings.GetReservationDetails { confirmation_code = confirmationCode }), settings, updateToken, cacheClient)).reservation;
            }
            catch (WebServiceException ex)
            {
                throw new Exception(ex.ResponseBody.FromJson<AirbnbException>().error_message, ex);
            }
        }

        public static async Task<Reservation> GetReservationAlterations(Instelling settings, string confirmationCode, Action<AirbnbAccessToken> updateToken, ICacheClient cacheClient)
        {
            try
            {
                // The endpoint takes an array of codes, so the single code is wrapped in a
                // one-element array.
                await ExecuteWithRefresh((httpClient) => httpClient.GetAsync<string>(new GetListings.GetReservationAlterations { confirmation_codes = new[] { confirmationCode } }), settings, updateToken, cacheClient);
                return null;
            }
            catch (WebServiceException ex)
            {
                throw new Exception(ex.ResponseBody.FromJson<AirbnbException>().error_message, ex);
            }
        }

        /// <summary>
        /// Collects all future reservations for the host, using the same cursor loop as GetListings
        /// but without a page size.
        /// </summary>
        public static async Task<List<Reservation>> GetFutureReservationsForHost(Instelling settings, Action<AirbnbAccessToken> updateToken, ICacheClient cacheClient)
        {
            try
            {
                var result = new List<Reservation>();
                var nextCursor = string.Empty;
                while (nextCursor != null)
                {
                    if (nextCursor == string.Empty)
                        nextCursor = null;

                    var p = await ExecuteWithRefresh((httpClient) => httpClient.GetAsync(new GetListings.GetFutureReservationsForHost { host_id = settings.AirbnbUseridstr, _cursor = nextCursor }), settings, updateToken, cacheClient);
                    result.AddRange(p.reservations);
                    nextCursor = p.paging.next_cursor;
                }
                return result;
            }
            catch (WebServiceException ex)
            {
                throw new Exception(ex.ResponseBody.FromJson<AirbnbException>().error_message, ex);
            }
        }

        public static async Task<bool> AcceptReservation(Instelling settings,
                                                         string confirmationId,
                                                         string reason,
                                                         string messageGuest,
                                                         bool accepted,
                                                         Action<AirbnbAccessToken> updateToken,
                                                         ICacheClient cacheClient)
        {
            try
            {
                // "accept" sends only the code. "deny" also carries the decline reason and the
                // message to the guest.
                if (accepted)
                    await ExecuteWithRefresh((httpClient) => httpClient.PutAsync(new GetListings.AcceptReservation { confirmation_code = confirmationId, attempt_action = "accept" }), settings, updateToken, cacheClient);
                else
                    await ExecuteWithRefresh((httpClient) => httpClient.PutAsync(new GetListings.AcceptReservation { confirmation_code = confirmationId, decline_reason = reason, decline_message_to_guest = messageGuest, attempt_action = "deny" }), settings, updateToken, cacheClient);

                return true;
            }
            catch (WebServiceException ex)
            {
                throw new Exception(ex.ResponseBody.FromJson<AirbnbException>().error_message, ex);
            }
        }

        public static async Task<bool> CancelReservation(Instelling settings,
                                                         string confirmationId,
                                                         string subReason,
                                                         string messageGuest,
                                                         string statusType,
                                                         string reason,
                                                         string messageAirbnb,
                                                         Action<AirbnbAccessToken> updateToken,
                                                         ICacheClient cacheClient)
        {
            try
            {
                // status_type is always sent as "cancelled_by_host"; the other fields are passed
                // through as given.
                await ExecuteWithRefresh((httpClient) => httpClient.PutAsync(new GetListings.CancelReservation {  confirmation_code = confirmationId, sub_reason = subReason, message_to_guest = messageGuest, message_to_airbnb = messageAirbnb, status_type = "cancelled_by_host", reason= reason }), settings, updateToken, cacheClient);
                return true;
            }
            catch (WebServiceException ex)
            {
                throw new Exception(ex.ResponseBody.FromJson<AirbnbException>().error_message, ex);
            }
        }
    }
}
