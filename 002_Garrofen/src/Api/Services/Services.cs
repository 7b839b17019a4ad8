/*
 * Declares ServiceStack request and response types for a web API, with no logic of their own. Each
 * request class is bound by its Route attributes to URL paths and verbs, names its reply type
 * through IReturn<T>, and is gated by an Authenticate attribute where one is present. Path
 * segments, query values and body fields are copied into the matching properties by name before a
 * service handler receives the instance. Classes marked DataContract serialize only members that
 * carry DataMember, so a new property on those needs the attribute to travel. The view-model and
 * response classes are plain carriers with no shared state or required call order.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Garrofen.Dto;
using Garrofen.Dto.Responses;
using ServiceStack;

namespace Garrofen.Api.Services
{
    #region GetAccounts

    /// <summary>
    /// Get the accounts
    /// </summary>
    [Route("/GetAccounts")]
    [Authenticate("jwt")]
    public class GetAccounts : IReturn<GetAccountsResponse>
    {
    }

    #region Subtypes
    /// <summary>
    /// Flat carrier of one account's settings with no validation. Nullable members such as
    /// ValidUntil, DatabaseId and LightspeedBusinessId stay null when no value is set, whereas the
    /// int and bool members fall back to 0 and false, so an unset BookingComPricingModel cannot be
    /// told apart from an explicit 0.
    /// </summary>
    public class AccountViewModel
    {
        public int Id { get; set; }
        public string Name { get; set; }
        /// <summary>
        /// Typed as IEnumerable, so any sequence can be assigned; if a lazy query is stored here it
        /// is enumerated when the object is serialized, not when it is assigned.
        /// </summary>
        public IEnumerable<string> Products { get; set; }
        public IEnumerable<string> FeatureFlags { get; set; }
        public int NumberOfAccommodations { get; set; }
        public string ProductName { get; set; }
        public string DatabaseName { get; set; }
        public DateTime? ValidUntil { get; set; }
        public int? DatabaseId { get; set; }
        public string AccountName { get; set; }
        public bool AccountExists { get; set; }
        public bool ImportChannels { get; set; }
        public string Password { get; set; }
        public string Server { get; set; }
        public bool AutoTasks { get; set; }
        public string AtLeisurePartnerCode { get; set; }
        public string AirbnbCodes { get; set; }
        public string BookingComHotelCodes { get; set; }
        public int BookingComPricingModel { get; set; }
        public bool IsBookingComActive { get; set; }
        public string TorCodes { get; set; }
        public bool LightspeedActief { get; set; }
        public bool LightspeedCreateProvider { get; set; }
        public string LightspeedAccessCode { get; set; }
        public long? LightspeedBusinessId { get; set; }
        public string TapkeyOwnerId { get; set; }
        /// <summary>
        /// Both key collections serialize as arrays of the two small classes below and stay null,
        /// not empty, when unset.
        /// </summary>
        public IEnumerable<ClientSideKeyViewModel> ClientSideKeys { get; set; }
        public IEnumerable<ContentApiKeyViewModel> ContentApiKeys { get; set; }
    }
    
    public class ClientSideKeyViewModel
    {
        public string Key { get; set; }
        public string Host { get; set; }
    }

    public class ContentApiKeyViewModel
    {
        public string ApiKey { get; set; }
        public string SubscriptionKey { get; set; }
    }
    #endregion
    #endregion

    #region GetAccount

    /// <summary>
    /// Get the account
    /// </summary>
    [Route("/GetAccount")]
    [Authenticate("jwt")]
    public class GetAccount : IReturn<GetAccountResponse>
    {
        /// <summary>
        /// The route declares no variables and no verb, so any HTTP verb matches and DatabaseId and
        /// DatabaseAccessReason come from the query string or body; an omitted DatabaseId binds as
        /// 0.
        /// </summary>
        public int DatabaseId { get; set; }
        public string DatabaseAccessReason { get; set; }
    }
    #endregion

    #region GetCurrentArrivalsAndStays
    /// <summary>
    /// Authenticate without a provider name accepts a session from any registered auth provider,
    /// unlike the jwt-only types above; only POST is routed.
    /// </summary>
    [DataContract]
    [Authenticate]
    [Api("Get current departures")]
    [Route("/GetCurrentArrivalsAndStays", "POST")]
    public class GetCurrentArrivalsAndStays : IReturn<Api.Responses.GetAllArrivalsAndCurrentStaysResponse>
    {
        /// <summary>
        /// Nullable, so an omitted date stays null and the handler must pick its own default.
        /// </summary>
        [DataMember]
        [ApiMember(IsRequired = false, DataType = "date")]
        public DateTime? FromDate { get; set; }
    }
    #endregion

    #region GetCustomerAuth
    /// <summary>
    /// Only POST is routed, so PlatformKey travels in the body; its ApiMember sets no IsRequired,
    /// so the metadata lists it as optional.
    /// </summary>
    [DataContract]
    [Authenticate]
    [Api("")]
    [Route("/GetCustomerAuth", "POST")]
    public class GetCustomerAuth : IReturn<Api.Responses.GetCustomerResponse>
    {
        [DataMember]
        [ApiMember(DataType = "string")]
        public string PlatformKey { get; set; }
    }
    #endregion

    #region GetDatabaseConnection
    /// <summary>
    /// Only sessions authenticated through the provider registered as AAD pass. The route names no
    /// verb, so GET and POST both match, with Username and ID taken from the query string or body.
    /// </summary>
    [Route("/GetDatabaseConnection")]
    [Authenticate("AAD")]
    public class GetDatabaseConnection : IReturn<GetDatabaseConnectionResponse>
    {
        public string Username { get; set; }
        public int ID { get; set; }
    }

    #region SubTypes
    /// <summary>
    /// ResponseStatus is the slot ServiceStack fills with the error code, message and field errors
    /// when the handler throws; in that case Database is left null.
    /// </summary>
    public class GetDatabaseConnectionResponse
    {
        public GetDatabaseConnectionResponseDatabase Database { get; set; }
        public ResponseStatus ResponseStatus { get; set; }
    }

    public class GetDatabaseConnectionResponseDatabase
    {
        public int ID { get; set; }
        public string Name { get; set; }
        public string DisplayName { get; set; }
        public string Server { get; set; }
        public string Password { get; set; }
    }
    #endregion
    #endregion

    #region GetDatabases
    /// <summary>
    /// The request carries no filter, so anything that varies the result has to come from the
    /// caller's jwt session or from server state.
    /// </summary>
    [Route("/GetDatabases")]
    [Authenticate("jwt")]
    public class GetDatabases : IReturn<GetDatabasesResponse>
    {
    }
    
    #region SubTypes
    public class GetDatabasesResponse
    {
        /// <summary>
        /// Each entry holds only ID, Name and DisplayName, the same fields as
        /// GetDatabaseConnectionResponseDatabase without Server and Password.
        /// </summary>
        public IEnumerable<GetDatabasesResponseDatabase> Databases { get; set; }
        public ResponseStatus ResponseStatus { get; set; }
    }

    public class GetDatabasesResponseDatabase
    {
        public int ID { get; set; }
        public string Name { get; set; }
        public string DisplayName { get; set; }
    }
    #endregion
    #endregion

    #region DoLogin
    /// <summary>
    /// Carries no Authenticate attribute, so this type demands no session of its own. DoAuth below
    /// returns the same DoLoginResponse type but requires a jwt session and takes no username or
    /// password.
    /// </summary>
    [DataContract]
    [Route("/DoLogin", "POST")]
    public class DoLogin : IReturn<DoLoginResponse>
    {
        [DataMember]
        [ApiMember(IsRequired = true, DataType = "string")]
        public string Username { get; set; }

        [DataMember]
        [ApiMember(IsRequired = true, DataType = "string")]
        public string Password { get; set; }

        /// <summary>
        /// Optional and non-nullable, so omitting it binds false.
        /// </summary>
        [DataMember]
        [ApiMember(IsRequired = false, DataType = "bool")]
        public bool IsV2 { get; set; }
    }
    #endregion

    #region GetUser
    /// <summary>
    /// Only callers authenticated through the provider registered as Auth0ApiKeyAuthProvider pass;
    /// ChangePassword uses the same gate.
    /// </summary>
    [DataContract]
    [Route("/GetUser", "POST")]
    [Authenticate("Auth0ApiKeyAuthProvider")]
    public class GetUser : IReturn<AUth0Identity>
    {
        [DataMember]
        [ApiMember(IsRequired = true, DataType = "string")]
        public string Username { get; set; }
    }
    #endregion

    #region ChangePassword
    [DataContract]
    [Route("/ChangePassword", "POST")]
    [Authenticate("Auth0ApiKeyAuthProvider")]
    public class ChangePassword : IReturn<ChangePasswordResult>
    {
        [DataMember]
        [ApiMember(IsRequired = true, DataType = "string")]
        public string Username { get; set; }

        [DataMember]
        [ApiMember(IsRequired = true, DataType = "string")]
        public string NewPassword { get; set; }
    }

    /// <summary>
    /// An unset Result stays false, so a caller cannot tell an unset result from a false one.
    /// </summary>
    [DataContract]
    public class ChangePasswordResult
    {
        [DataMember]
        public bool Result { get; set; }
    }
    #endregion

    #region DoAuth
    /// <summary>
    /// Apart from IsV2, everything the handler needs must come from the jwt session, since the
    /// request has no other members.
    /// </summary>
    [DataContract]
    [Route("/DoAuth", "POST")]
    [Authenticate("jwt")]
    public class DoAuth : IReturn<DoLoginResponse>
    {
        [DataMember]
        [ApiMember(IsRequired = false, DataType = "bool")]
        public bool IsV2 { get; set; }
    }
    #endregion

    #region GetActions

    /// <summary>
    /// A path segment after /GetActions/ is parsed as the ChangedSince date. The bare GET and POST
    /// routes leave it null unless it is supplied in the query string or body.
    /// </summary>
    [DataContract]
    [Authenticate]
    [Api("Gets all the Gets the active actions")]
    [Route("/GetActions", "GET")]
    [Route("/GetActions/{ChangedSince}", "GET")]
    [Route("/GetActions", "POST")]
    public class GetActions : IReturn<Api.Responses.GetActionsResponse>
    {
        [DataMember]
        [ApiMember(IsRequired = false, DataType = "date")]
        public DateTime? ChangedSince { get; set; }

        /// <summary>
        /// Neither Platformkey nor Touroperator appears in any route template, so both come only
        /// from the query string or body and are null when omitted.
        /// </summary>
        [ApiMember]
        [DataMember]
        public string Platformkey { get; set; }

        [ApiMember]
        [DataMember]
        public string Touroperator { get; set; }
    }
    #endregion

    #region GetRevenuePerDay
    /// <summary>
    /// Both GET routes take Start and End as path segments, and the second adds ChangedSince.
    /// OnlyOnline has no segment, so it is bound from the query string or left false.
    /// </summary>
    [DataContract]
    [Authenticate]
    [Api("Gets the revenue per day")]
    [Route("/GetRevenuePerDay/{Start}/{End}/", "GET")]
    [Route("/GetRevenuePerDay/{Start}/{End}/{ChangedSince}/", "GET")]
    public class GetRevenuePerDay : IReturn<Business.Interfaces.GetRevenuePerDayResponse>
    {
        /// <summary>
        /// Non-nullable, unlike ChangedSince, because every route supplies Start and End from the
        /// path.
        /// </summary>
        [DataMember]
        [ApiMember(IsRequired = false, DataType = "date")]
        public DateTime Start { get; set; }
        [DataMember]
        [ApiMember(IsRequired = false, DataType = "date")]
        public DateTime End { get; set; }
        [DataMember]
        [ApiMember(IsRequired = false, DataType = "date")]
        public DateTime? ChangedSince { get; set; }
        [DataMember]
        [ApiMember(IsRequired = false, DataType = "date")]
        public bool OnlyOnline { get; set; }
    }
    #endregion

    #region GetOccupancyPerDay
    /// <summary>
    /// Same route shape as GetRevenuePerDay plus AlsoCancelled. For example, a GET on the shorter
    /// template with no query string gives AlsoCancelled false, OnlyOnline false and ChangedSince
    /// null.
    /// </summary>
    [DataContract]
    [Authenticate]
    [Api("Gets the occupancy per day")]
    [Route("/GetOccupancyPerDay/{Start}/{End}/", "GET")]
    [Route("/GetOccupancyPerDay/{Start}/{End}/{ChangedSince}/", "GET")]
    public class GetOccupancyPerDay : IReturn<Business.Interfaces.GetOccupancyPerDaysResponse>
    {
        [DataMember]
        [ApiMember(IsRequired = false, DataType = "date")]
        public DateTime Start { get; set; }
        [DataMember]
        [ApiMember(IsRequired = false, DataType = "date")]
        public DateTime End { get; set; }
        [DataMember]
        [ApiMember(IsRequired = false, DataType = "date")]
        public DateTime? ChangedSince { get; set; }
        [DataMember]
        [ApiMember(IsRequired = false, DataType = "boolean")]
        public bool AlsoCancelled { get; set; }
        [DataMember]
        [ApiMember(IsRequired = false, DataType = "date")]
        public bool OnlyOnline { get; set; }
    }
    #endregion

    #region GetParkInfo/
    /// <summary>
    /// GET and POST share one path, and Platformkey is the only input, null when omitted.
    /// </summary>
    [DataContract]
    [Authenticate]
    [Api("Gets the park info")]
    [Route("/GetParkInfo/", "GET")]
    [Route("/GetParkInfo/", "POST")]
    public class GetParkInfo : IReturn<Business.Interfaces.GetParkInfoResponse>
    {
        [ApiMember]
        [DataMember]
        public string Platformkey { get; set; }

    }
    #endregion

    #region GetFeatureFlags
    /// <summary>
    /// No Authenticate attribute, so this type itself requires no session; the database name is the
    /// sole required body member.
    /// </summary>
    [DataContract]
    [Route("/GetFeatureFlags", "POST")]
    public class GetFeatureFlags : IReturn<GetFeatureFlagsResponse>
    {
        [DataMember]
        [ApiMember(IsRequired = true, DataType = "string")]
        public string Database { get; set; }
    }
    #endregion

    #region GetAdresByPostcode
    /// <summary>
    /// Here the caller passes Username and Password in the body alongside the lookup.
    /// GetAdresByPostcodeAuth below carries the same Postcode and HouseNumber but relies on a jwt
    /// session instead.
    /// </summary>
    [DataContract]
    [Route("/GetAdresByPostcode", "POST")]
    public class GetAdresByPostcode : IReturn<GetAdresByPostcodeResponse>
    {
        [DataMember]
        [ApiMember(IsRequired = true, DataType = "string")]
        public string Postcode { get; set; }

        /// <summary>
        /// Optional and typed as string, so any text is accepted; it is null when omitted.
        /// </summary>
        [DataMember]
        [ApiMember(IsRequired = false, DataType = "string")]
        public string HouseNumber { get; set; }

        [DataMember]
        [ApiMember(IsRequired = true, DataType = "string")]
        public string Username { get; set; }

        [DataMember]
        [ApiMember(IsRequired = true, DataType = "string")]
        public string Password { get; set; }
    }
    #endregion

    #region GetAdresByPostcodeAuth
    [DataContract]
    [Route("/GetAdresByPostcodeAuth", "POST")]
    [Authenticate("jwt")]
    public class GetAdresByPostcodeAuth : IReturn<GetAdresByPostcodeResponse>
    {
        [DataMember]
        [ApiMember(IsRequired = true, DataType = "string")]
        public string Postcode { get; set; }

        [DataMember]
        [ApiMember(IsRequired = false, DataType = "string")]
        public string HouseNumber { get; set; }
    }
    #endregion

    #region GetAccommodationsTor

    /// <summary>
    /// Both members are marked required, but TorType is a non-nullable int, so an omitted value
    /// binds 0 rather than failing.
    /// </summary>
    [DataContract]
    [Route("/GetAccommodationsTor", "POST")]
    [Authenticate("jwt")]
    public class GetAccommodationsTor : IReturn<GetAccommodationsTorResponse>
    {
        [DataMember]
        [ApiMember(IsRequired = true, DataType = "string")]
        public string Database { get; set; }

        [DataMember]
        [ApiMember(IsRequired = true, DataType = "int")]
        public int TorType { get; set; }
    }


    #endregion

    #region GetTapKeyBoundLocks

    /// <summary>
    /// Database is the only input, and access needs a jwt session.
    /// </summary>
    [DataContract]
    [Route("/GetTapKeyBoundLocks", "POST")]
    [Authenticate("jwt")]
    public class GetTapKeyBoundLocks : IReturn<GetTapKeyBoundLocksResponse>
    {
        [DataMember]
        [ApiMember(IsRequired = true, DataType = "string")]
        public string Database { get; set; }
    }
    #endregion

    #region GetAllDepartures

    /// <summary>
    /// The URL comes from the Route template, not the class name, so this type answers
    /// /GetCurrentDepartures. Listing the attributes on one line is equivalent to stacking them.
    /// </summary>
    [DataContract, Authenticate, Api("Get current departures")]
    [Route("/GetCurrentDepartures", "POST")]
    public class GetAllDepartures  : IReturn<Api.Responses.GetAllDeparturesResponse>
    {
        [DataMember]
        [ApiMember(IsRequired=false, DataType="date")]
        public DateTime? DepartureDate { get; set; }
    }
    #endregion

    #region GetArrangements

    /// <summary>
    /// GET and POST share one path; Platformkey arrives in the query string or body.
    /// </summary>
    [DataContract]
    [Authenticate]
    [Api("Gets all available arrangements")]
    [Route("/GetArrangements", "POST")]
    [Route("/GetArrangements", "GET")]
    public class GetArrangements : IReturn<GetArrangementsResponse>
    {
        [ApiMember]
        [DataMember]
        public string Platformkey { get; set; }
    }
    #endregion

    #region GetAvailabilityPerGroup

    /// <summary>
    /// POST reads all four members from the body. The GET routes need From, Until and Group as
    /// segments: a Group segment of 7 binds Group to 7 and leaves ChangedSince null, while a fourth
    /// segment fills ChangedSince.
    /// </summary>
    [DataContract]
    [Authenticate]
    [Api("Gets the availability per group for the given date-range. If ChangedSince is given then the new availability for changed periods are given.")]
    [Route("/GetAvailabilityPerGroup", "POST")]
    [Route("/GetAvailabilityPerGroup/{From}/{Until}/{Group}" , "GET")]
    [Route("/GetAvailabilityPerGroup/{From}/{Until}/{Group}/{ChangedSince}", "GET")]
    public class GetAvailabilityPerGroup : IReturn<Api.Responses.GetAvailabilityPerGroupResponse>
    {
        [DataMember]
        [ApiMember(IsRequired = true, DataType = "date")]
        public DateTime From { get; set; }

        [DataMember]
        [ApiMember(IsRequired = true, DataType = "date")]
        public DateTime Until { get; set; }

        [DataMember]
        [ApiMember(IsRequired = true, DataType = "integer")]
        public int Group { get; set; }

        [DataMember]
        [ApiMember(IsRequired = false, DataType = "date")]
        public DateTime? ChangedSince { get; set; }
    }
    #endregion

    #region GetAvailableArrangementPeriods

    /// <summary>
    /// No members, so the DataContract has nothing to serialize and every call sends an empty
    /// request.
    /// </summary>
    [DataContract]
    [Authenticate]
    [Api("Gets all available periods for the arrangements")]
    [Route("/GetAvailableArrangementPeriods", "POST")]
    [Route("/GetAvailableArrangementPeriods", "GET")]
    public class GetAvailableArrangementPeriods : IReturn<GetAvailableArrangementPeriodsResponse>
    {
        
    }
    #endregion

    #region GetBookableMonths

    /// <summary>
    /// Each extra GET segment binds one more of GroupId, Persons and Pets in that order; segments 3
    /// and 2 give GroupId 3, Persons 2 and Pets null. The ForArragements route binds its segment to
    /// Arrangements, while ObjectIds and GroupIds come only from the query string or body.
    /// </summary>
    [DataContract]
    [Authenticate]
    [Api("Gets all bookable months the given selection")]
    [Route("/GetBookableMonths", "POST")]
    [Route("/GetBookableMonths", "GET")]
    [Route("/GetBookableMonths/{GroupId}", "GET")]
    [Route("/GetBookableMonths/{GroupId}/{Persons}", "GET")]
    [Route("/GetBookableMonths/{GroupId}/{Persons}/{Pets}", "GET")]
    [Route("/GetBookableMonthsForArragements/{Arrangements}", "GET")]
    public class GetBookableMonths : IReturn<Api.Responses.GetBookableMonthsResponse>
    {
        /// <summary>
        /// Nullable, so null means not given while 0 is an explicit value; the same holds for Pets
        /// and GroupId.
        /// </summary>
        [DataMember]
        [ApiMember(DataType = "integer")]
        public int? Persons { get; set; }
        [DataMember]
        [ApiMember(DataType = "integer")]
        public int? Pets { get; set; }
        /// <summary>
        /// Array members are null, not empty, when omitted.
        /// </summary>
        [DataMember]
        [ApiMember]
        public int[] ObjectIds { get; set; }

        [DataMember]
        [ApiMember(DataType = "integer")]
        public int? GroupId { get; set; }

        [DataMember]
        [ApiMember]
        public int[] GroupIds { get; set; }

        /// <summary>
        /// Comma-separated string of arrangement-IDs
        /// </summary>
        [DataMember]
        [ApiMember]
        public int[] Arrangements { get; set; }
    }
    #endregion

    #region  GetBookablePeriods

    /// <summary>
    /// The GET templates have two, three or five segments. No template has four, so Persons cannot
    /// be given in the path without Pets.
    /// </summary>
    [DataContract]
    [Authenticate]
    [Api("Gets all the bookable periods for the given date-range")]
    [Route("/GetBookablePeriods", "POST")]
    [Route("/GetBookablePeriods/{From}/{Until}", "GET")]
    [Route("/GetBookablePeriods/{From}/{Until}/{Group}", "GET")]
    [Route("/GetBookablePeriods/{From}/{Until}/{Group}/{Persons}/{Pets}", "GET")]
    public class GetBookablePeriods : IReturn<Api.Responses.GetBookablePeriodsResponse>
    {
        [DataMember]
        [ApiMember(IsRequired= true, DataType = "date")]
        public DateTime From { get; set; }

        [DataMember]
        [ApiMember(IsRequired = true, DataType = "date")]
        public DateTime Until { get; set; }

        /// <summary>
        /// ObjectIds is a List&lt;int&gt; while GroupIds is an int[]; both are null when omitted.
        /// </summary>
        [DataMember]
        [ApiMember]
        public List<int> ObjectIds { get; set; }

        [DataMember]
        [ApiMember]
        public int[] GroupIds { get; set; }

        [DataMember]
        [ApiMember(DataType = "integer")]
        public int? Group { get; set; }

        [DataMember]
        [ApiMember(DataType = "integer")]
        public int? Persons { get; set; }

        [DataMember]
        [ApiMember(DataType = "integer")]
        public int? Pets { get; set; }
    }
    #endregion

    #region GetBookedPeriods

    [DataContract]
    [Authenticate]
    [Api("Gets an list of booked periods in a given period")]
    [Route("/GetBookedPeriods", "POST")]
    [Route("/GetBookedPeriods/{ObjectId}/{From}/{Until}", "GET")]
    [Route("/GetBookedPeriods/{ObjectId}/{From}/{Until}/{ConcatPeriods}", "GET")]
    public class GetBookedPeriods : IReturn<Api.Responses.GetBookedPeriodsResponse>
    {
        /// <summary>
        /// ObjectId, From and Until are the first three segments of both GET routes, and
        /// ConcatPeriods is an optional fourth. GetGroupIfNeeded has no segment, so it comes only
        /// from the query string or body.
        /// </summary>
        [DataMember]
        [ApiMember(IsRequired= true, DataType = "integer")]
        public int ObjectId { get; set; }

        [DataMember]
        [ApiMember(IsRequired = true, DataType = "date")]
        public DateTime From { get; set; }

        [DataMember]
        [ApiMember(IsRequired = true, DataType = "date")]
        public DateTime Until { get; set; }

        /// <summary>
        /// If set to true, we fill the gaps so each day is in a period, not stopping on days where someone departs and someone else arrives
        /// </summary>
        [DataMember]
        [ApiMember(DataType = "boolean")]
        public bool? ConcatPeriods { get; set; }

        /// <summary>
        /// Get the cluster/group the accomodation belongs to
        /// </summary>
        [DataMember]
        [ApiMember(DataType = "boolean")]
        public bool? GetGroupIfNeeded { get; set; }
    }
    #endregion

    #region  GetCountries
    /// <summary>
    /// The same request is reachable under /GetCountries and /Bookkeeping/GetCountries with both
    /// verbs; only the Bookkeeping routes carry a Summary in the metadata.
    /// </summary>
    [DataContract]
    [Authenticate]
    [Api("Gets all the countries")]
    [Route("/GetCountries", "GET")]
    [Route("/Bookkeeping/GetCountries", "GET", Summary = "Gets all the countries")]
    [Route("/GetCountries", "POST")]
    [Route("/Bookkeeping/GetCountries", "POST", Summary = "Gets all the countries")]
    public class GetCountries : IReturn<Api.Responses.GetCountriesResponse>
    {
    }
    #endregion

    #region  GetSettings

    [DataContract]
    [Authenticate]
    [Api("Gets all the Gets the settings")]
    [Route("/GetSettings", "GET")]
    [Route("/GetSettings", "POST")]
    public class GetSettings : IReturn<Api.Responses.GetSettingsResponse>
    {
        /// <summary>
        /// Has no ApiMember and defaults to false when omitted.
        /// </summary>
        [DataMember]
        public bool GetChatSettings { get; set; }
    }
    #endregion

    #region GetDeltaUpdates

    /// <summary>
    /// Non-nullable, so a POST without TimeStamp binds DateTime.MinValue, the earliest
    /// representable value, instead of failing.
    /// </summary>
    [DataContract]
    [Authenticate]
    [Api("Get delta updates")]
    [Route("/GetDeltaUpdates/{TimeStamp}", "GET")]
    [Route("/GetDeltaUpdates", "POST")]
    public class GetDeltaUpdates : IReturn<Api.Responses.GetDeltaUpdatesResponse>
    {
        [DataMember]
        [ApiMember(IsRequired = true, DataType = "datetime")]
        public DateTime TimeStamp { get; set; }
    }
    #endregion

    #region  GetExtraCosts

    [DataContract]
    [Authenticate]
    [Api("Gets all the extra costs defined")]
    [Route("/GetExtraCosts", "POST")]
    [Route("/GetExtraCosts/", "GET")]
    [Route("/GetExtraCosts/{ChangedSince}", "GET")]
    public class GetExtraCosts : IReturn<Api.Responses.GetExtraCostsResponse>
    {

        /// <summary>
        /// Has no ApiMember or route segment and binds 0 when omitted.
        /// </summary>
        [DataMember]
        public int LanguageId { get; set; }

        [DataMember]
        [ApiMember(IsRequired = false, DataType = "date")]
        public DateTime? ChangedSince { get; set; }

        /// <summary>
        /// Nullable, so null, true and false are three distinct inputs for the handler.
        /// </summary>
        [DataMember]
        [ApiMember(IsRequired = false, DataType = "bool")]
        public bool? AlsoOfflineCosts { get; set; }

        [DataMember]
        [ApiMember(IsRequired = false, DataType = "string")]
        public string Touroperator { get; set; }

        [ApiMember]
        [DataMember]
        public string Platformkey { get; set; }

    }
    #endregion
}
