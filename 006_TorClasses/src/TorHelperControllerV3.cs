/*
 * Talks to per-site GraphQL booking services, chosen by an integer torType. GetClient builds one
 * HTTP client per torType from environment variables and caches it, and every public method sends
 * its query or mutation through that client. GetReservations finds changed bookings, or takes one
 * given id, then fetches each full booking in turn. SetPrices, SetAllotments and GetPartners build
 * mutation or query text by plain string replacement of $-placeholders rather than GraphQL
 * variables, so values such as ids are pasted into the text unquoted.
 */
using Garrofen.Data.Models;
using Garrofen.Dto.TOR;
using GraphQL;
using GraphQL.Client.Http;
using GraphQL.Client.Serializer.Newtonsoft;
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Net.Http.Headers;
using System.Text;
using System.Threading.Tasks;

namespace TorClasses
{
    public class TorHelperControllerV3
    {
        /// <summary>
        /// Shared by all calls for the life of the process, keyed by torType, so each torType gets
        /// one client that is reused.
        /// </summary>
        private static ConcurrentDictionary<int, GraphQLHttpClient> _graphQLHttpClients = new ConcurrentDictionary<int, GraphQLHttpClient>();

        /// <summary>
        /// The factory runs only when no client is cached for torType, so the timeout of the call
        /// that first creates a client stays in effect. For example, GetReservations asks for 5
        /// seconds first, and later calls that pass the default 20 get that same 5-second client.
        /// </summary>
        private static GraphQLHttpClient GetClient(int torType, int timeout = 20)
        {
            // Process-wide setting, applied again on each call, before any client sends a request.
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12;

            return _graphQLHttpClients.GetOrAdd(torType, (x) =>
            {
                string url = "";
                string apikey = "";
                // torType values 4 to 8 each read their own pair of url and key variables; any
                // other value leaves both as empty strings.
                switch (torType)
                {
                    case 4:
                        {
                            url = Environment.GetEnvironmentVariable("TorTexelV3Url");
                            apikey = Environment.GetEnvironmentVariable("TorTexelV3Key");
                        }
                        break;

                    case 5:
                        {
                            url = Environment.GetEnvironmentVariable("TorAmelandV3Url");
                            apikey = Environment.GetEnvironmentVariable("TorAmelandV3Key");
                        }
                        break;

                    case 6:
                        {
                            url = Environment.GetEnvironmentVariable("TorSchiermonnikoogV3Url");
                            apikey = Environment.GetEnvironmentVariable("TorSchiermonnikoogV3Key");
                        }
                        break;

                    case 7:
                        {
                            url = Environment.GetEnvironmentVariable("TorTerschellingV3Url");
                            apikey = Environment.GetEnvironmentVariable("TorTerschellingV3Key");
                        }
                        break;
                    case 8:
                        {
                            url = Environment.GetEnvironmentVariable("HeegTravelbaseUrl");
                            apikey = Environment.GetEnvironmentVariable("HeegTravelbaseKey");
                        }
                        break;
                    default:
                        break;
                }
                GraphQLHttpClient client = new GraphQLHttpClient(url, new NewtonsoftJsonSerializer());
                client.HttpClient.Timeout = TimeSpan.FromSeconds(timeout);
                // The key is sent as a bearer token on every request from this client.
                client.HttpClient.DefaultRequestHeaders.Authorization = new AuthenticationHeaderValue(scheme: "Bearer", parameter: apikey);
                return client;
            });
        }

        /// <summary>
        /// Gives year-month-day, a literal T, then 24-hour time with no fractional seconds and no
        /// offset. Invariant culture keeps the separators and digits fixed whatever the current
        /// culture is.
        /// </summary>
        public static string ToRfc3339String(DateTime dateTime)
        {
            return dateTime.ToString("yyyy-MM-dd\'T\'HH:mm:ss", DateTimeFormatInfo.InvariantInfo);
        }

        /// <summary>
        /// The $id placeholder is swapped for the raw booking id by string replacement, so the id
        /// appears bare in the argument. Aliases such as titlenl and namede fetch the same field in
        /// several locales in one request.
        /// </summary>
        const string BookingQuery = @"query{
  booking(id: $id){
    id
    number
    arrivalDate
    departureDate
    duration
    amountAdults
    amountYouths
    amountChildren
    amountBabies
    amountPets
    status
    customerComment
    createdAt
    updatedAt
      additions{
    unitPrice
    totalPrice
    amount
 calculation
      titlenl: title(locale:""nl"")
      titlede: title(locale:""de"")
      titleen: title(locale:""en"")
      titlefr: title(locale:""fr"")
      title
      surcharge
        {
            id
      namenl: name(locale:""nl"")
      namede: name(locale:""de"")
      nameen: name(locale:""en"")
      namefr: name(locale:""fr"")
      name
    }
  }
     customer{
    id
    locale
    firstName
    lastName
      address{
    street
    number
    postalCode
    city
    countryCode
  }
    phoneNumber
    email
    birthdate
  }
 
    rentalUnit{
    id
    enabled
    type
    name
    code
    maxAllotment
    includedOccupancy
  }
    accommodationSum
    totalPrice
    totalPricePaid
    deposit
    depositPaid
    touristTax
    touristTaxPaid
      special{
    id
   name
  }
  }
}

";

        /// <summary>
        /// With no reservationId, asks the service for every partner's bookings updated in the last
        /// hour. With one, fetches only that booking under the given partnerId. Either way each
        /// booking is loaded by a separate request, one after another.
        /// </summary>
        public static async Task<List<Booking>> GetReservations(string reservationId, int torType, string partnerId)
        {
            List<Partner> reservationsToGet = new List<Partner>();
            if (String.IsNullOrWhiteSpace(reservationId))
            {
                // The cutoff is taken in this zone's local time, not UTC, before it is formatted
                // into the since argument.
                TimeZoneInfo cetZone = TimeZoneInfo.FindSystemTimeZoneById("W. Europe Standard Time");
                DateTime cetTime = TimeZoneInfo.ConvertTimeFromUtc(DateTime.UtcNow, cetZone);
                // One hour back. For example, at 14:30 local time the query asks for bookings
                // updated since 13:30.
                DateTime modified = cetTime.AddMinutes(-60);
                string fulquery = @"query { 
                                        partners { 
                                            id,
                                            updatedBookings(since: ""$timetoget"") {
                                            id,
                                            number
                                            rentalUnit {
                                                            id
                                                        }
                                                    }
                                                }
                                            }".Replace("$timetoget", ToRfc3339String(modified));

                GraphQLRequest reservationRequest = new GraphQLRequest
                {
                    Query = fulquery
                };
                // Uses a 5-second timeout, which only applies if no client for this torType was
                // cached yet.
                GraphQLResponse<Partners> bookings = await GetClient(torType, 5).SendQueryAsync<Partners>(reservationRequest);
                foreach(var p in bookings.Data.PartnersList)
                {
                    reservationsToGet.Add(p);
                }
            }
            else
            {
                // Builds the same shape the partners query returns, a partner holding one updated
                // booking, so the loop below handles both cases alike.
                var tmp = new Partner();
                tmp.Id = partnerId;
                var tup = new List<UpdatedBooking>();
                tup.Add(new UpdatedBooking { Id = reservationId});
                tmp.UpdatedBookings = tup.ToArray();
                reservationsToGet.Add(tmp);
                
            }
             
            List<Booking> result = new List<Booking>();
            foreach(var partner in reservationsToGet)
            {

            
                // Each booking costs one request, so many updates in the hour mean as many
                // sequential calls.
                foreach (UpdatedBooking updatedBooking in partner.UpdatedBookings)
                {
                    string fullQueryBooking = BookingQuery.Replace("$id", updatedBooking.Id);
                    GraphQLRequest bookingRequest = new GraphQLRequest
                    {
                        Query = fullQueryBooking
                    };
                    GraphQLResponse<GetBooking> booking = await GetClient(torType).SendQueryAsync<GetBooking>(bookingRequest);
                    // Tags the booking with the torType and partner it came from, since the
                    // booking query returns neither.
                    booking.Data.Booking.TorType = torType;
                    booking.Data.Booking.partnerId = partner.Id;
                    result.Add(booking.Data.Booking);
                }
            }

            return result;
        }

        /// <summary>
        /// Optionally clears all trip pricings of the unit, then sends prices in batches of up to
        /// 1000 entries per mutation and returns true.
        /// </summary>
        public static async Task<bool> SetPrices(int torType, List<Boekingstabel> prices, string unitId, bool deleteprices, DateTime from, DateTime until)
        {
            string fulldeletequery = @"mutation{
                                              deleteTripPricings(input: {
                                             rentalUnitId: $id,
                                             } ){
                                                message
                                              }
                                            }".Replace("$id", unitId);

            // prices must not be empty, as Min on an empty sequence throws
            // InvalidOperationException.
            var mint = prices.Min(p => p.Datum.Date);
            var maxt = prices.Max(p => p.Datum.Date);

            GraphQLRequest deleteDefault = new GraphQLRequest
            {
                Query = fulldeletequery
            };

            if (deleteprices)
            {
                GraphQLResponse<DeleteTripPricingsResult> result = await GetClient(torType).SendMutationAsync<DeleteTripPricingsResult>(deleteDefault);
                // Any reply message other than the exact text Success aborts before any new prices
                // are written.
                if (result.Data.DeleteTripPricings.Message != "Success")
                {
                    throw new Exception("Could not delete current pricings");
                }
            }
            

            // Batch starts step by 1000. For 2500 prices, next is 0, 1000 and 2000, giving batches
            // of 1000, 1000 and 500, each sent as its own mutation.
            for (var next = 0; next < prices.Count; next += 1000)
            {
                StringBuilder tripPricings = new StringBuilder();
                foreach (Boekingstabel price in prices.Skip(next).Take(1000).ToList())
                {
                    // Only the final entry of the whole list lacks a trailing comma. The last
                    // entry of an earlier batch keeps its comma, which GraphQL treats as
                    // insignificant.
                    if (prices.Last() == price)
                    {
                        // "F" gives two decimals in the current culture, and replacing a comma
                        // with a dot gives a GraphQL number. For example, 125.5 under a
                        // comma-decimal culture becomes "125,50" and then 125.50. A null
                        // ExtraPerson becomes 0.00, and minimumStayPrice is filled from the same
                        // PrijsWaarde as price.
                        tripPricings.AppendLine(string.Format("{{date:\"{0:yyyy-MM-dd}\", duration: {1}, price: {2}, extraPersonPrice: {3},  minimumStayPrice: {4}}}", price.Datum, price.AantalNachten, price.PrijsWaarde.ToString("F").Replace(",", "."), price.ExtraPerson.GetValueOrDefault().ToString("F").Replace(",", "."), price.PrijsWaarde.ToString("F").Replace(",", ".")));
                    }
                    else
                    {
                        tripPricings.AppendLine(string.Format("{{date:\"{0:yyyy-MM-dd}\", duration: {1}, price: {2}, extraPersonPrice: {3},  minimumStayPrice: {4}}},", price.Datum, price.AantalNachten, price.PrijsWaarde.ToString("F").Replace(",", "."), price.ExtraPerson.GetValueOrDefault().ToString("F").Replace(",", "."), price.PrijsWaarde.ToString("F").Replace(",", ".")));
                    }
                }

                string queryUpdatePricing = @"mutation {
                      createOrReplaceTripPricings (input: {
                      rentalUnitId: $id,
                       tripPricings: [ $pricings ]
                      } )
                      {
                      tripPricings{
                        date,
                        duration,
                        price,
                        extraPersonPrice
                    }}}".Replace("$id", unitId).Replace("$pricings", tripPricings.ToString());

                var queryVum = new GraphQLRequest
                {
                    Query = queryUpdatePricing
                };

                // The reply is not inspected, so the method returns true once all batches are
                // sent.
                await GetClient(torType).SendMutationAsync<CreateOrReplaceTripPricing>(queryVum);
            }


            return true;
        }

        /// <summary>
        /// Sends every allotment of the unit in one mutation and returns the allotments echoed back
        /// by the service.
        /// </summary>
        public static async Task<List<Allotment>> SetAllotments(int torType, List<Allotment> allotments, string unitId)
        {
            StringBuilder allotmentLines = new StringBuilder();
            foreach (Allotment item in allotments)
            {
                // Leaves the comma off the final entry, so the list ends cleanly inside the
                // brackets.
                if (allotments.Last() == item)
                {
                    allotmentLines.AppendLine(string.Format("{{date:\"{0:yyyy-MM-dd}\", amount: {1}}}", item.Date, item.Amount));
                }
                else
                {
                    allotmentLines.AppendLine(string.Format("{{date:\"{0:yyyy-MM-dd}\", amount: {1}}},", item.Date, item.Amount));
                }
            }

            string QueryCreateOrReplaceAllotments = @"
                                mutation {
                                 createOrReplaceAllotments(
                                 input: {
                                 rentalUnitId: $id,
                                 allotments: [ 
                                    $allotments
                                 ] 
                                 } 
                                 ) {
                                 allotments {
                                 date, 
                                 amount
                                    }
                                } 
                                 }
                                    ".Replace("$id", unitId).Replace("$allotments", allotmentLines.ToString());

            GraphQLRequest tripCreateAllotmentRequest = new GraphQLRequest
            {
                Query = QueryCreateOrReplaceAllotments,
            };

            GraphQLResponse<Allotments> tripAllotmentsResultOrError = await GetClient(torType).SendMutationAsync<Allotments>(tripCreateAllotmentRequest);
            // GraphQL errors come back in the response rather than as an exception, so the first
            // error message is raised here.
            if (tripAllotmentsResultOrError.Errors != null && tripAllotmentsResultOrError.Errors.Count() > 0)
            {
                throw new Exception(tripAllotmentsResultOrError.Errors[0].Message);
            }
            // A reply without allotments yields an empty list instead of null.
            if (tripAllotmentsResultOrError.Data.CreateOrReplaceAllotments.Allotments==null)
            {
                return new List<Allotment>();
            }
            return tripAllotmentsResultOrError.Data.CreateOrReplaceAllotments.Allotments.ToList();
        }

        /// <summary>
        /// Fetches each partner id by its own query, returning each partner with the rental units
        /// of its accommodations.
        /// </summary>
        public static async Task<List<Partner>> GetPartners(int torType, string[] ids)
        {
            List<Partner> result = new List<Partner>();
            try
            {
                foreach (string id in ids)
                {
                    string fulquery = @"
                                       query { partner(id: $id) {
                                            id,
                                            name,
                                            accommodations {
                                            rentalUnits {
                                            id,
                                            name
                                        }}}}
                                    ".Replace("$id", id);

                    GraphQLRequest partnerRequest = new GraphQLRequest
                    {
                        Query = fulquery
                    };
                    GraphQLResponse<Partners> partner = await GetClient(torType: torType).SendQueryAsync<Partners>(partnerRequest);
                    result.Add(partner.Data.Partner);

                }
                return result;
            }
            catch (Exception)
            {
                return result;
            }

        }
    }
}
