/*
 * Declares the request and response contracts for the public ServiceStack endpoints: sign-in and
 * sign-out redirects, password and verification mails, online check-in with attachments, support
 * access, and reservation intake, including a JSON-RPC booking call and a subscription callback.
 * ServiceStack picks a class by the path and HTTP verb in its Route attributes. It then fills the
 * properties from the query string, form fields or body. Each IReturn marker tells typed clients
 * which response type to expect. On classes marked DataContract, only properties carrying
 * DataMember are serialized, so DataMember names decide the wire keys. No class here holds logic
 * or shared state.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Dto;
using Garrofen.Dto.Responses;
using Garrofen.Online.Models;
using ServiceStack;
using ServiceStack.Web;

namespace Garrofen.Api.Services
{
    /// <summary>
    /// Routed for both GET and POST on the same path, so the values can come from a query string or
    /// from a posted form. IReturnVoid means typed clients expect no response body.
    /// </summary>
    [DataContract]
    [Api("")]
    [Route("/RedirectFromAuth0/", "POST")]
    [Route("/RedirectFromAuth0/", "GET")]
    public class RedirectFromAuth0 : IReturnVoid
    {
        [DataMember]
        [ApiMember(DataType = "string")]
        public string redirectbookzo { get; set; }
        [DataMember]
        [ApiMember(DataType = "string")]
        public string GarrofenUser { get; set; }

        /// <summary>
        /// access_token, expires_in and token_type keep the OAuth 2.0 snake_case names so they bind
        /// without renaming. expires_in is kept as text, so a value such as "86400" stays a string
        /// and is never parsed here.
        /// </summary>
        [DataMember]
        [ApiMember(DataType = "string")]
        public string access_token { get; set; }

        [DataMember]
        [ApiMember(DataType = "string")]
        public string expires_in { get; set; }

        [DataMember]
        [ApiMember(DataType = "string")]
        public string token_type { get; set; }
    }

    /// <summary>
    /// IsRequired on ApiMember only marks RedirectUrl and ApiKey as required in the generated API
    /// metadata. Nothing in this class rejects a request that leaves them out; they simply bind as
    /// null.
    /// </summary>
    [DataContract]
    [Api("Requires an API Key, Redirect the user to the login screen, and returns to given returnUrl with the accesstoken as a parameter")]
    [Route("/RedirectToLoginScreen", "GET")]
    public class RedirectToLoginScreen : IReturnVoid
    {
        [DataMember]
        [ApiMember(DataType = "string", IsRequired = true)]
        public string RedirectUrl { get; set; }

        [DataMember]
        [ApiMember(DataType = "string", IsRequired = true)]
        public string ApiKey { get; set; }

        /// <summary>
        /// Color, Logo and Language are optional and stay null when the caller omits them.
        /// </summary>
        [DataMember]
        [ApiMember(DataType = "string")]
        public string Color { get; set; }

        [DataMember]
        [ApiMember(DataType = "string")]
        public string Logo { get; set; }

        [DataMember]
        [ApiMember(DataType = "string")]
        public string Language { get; set; }
        /// <summary>
        /// Being a non-nullable bool, IsRegister binds to false when the parameter is absent, so
        /// only an explicit true changes it.
        /// </summary>
        [DataMember]
        [ApiMember(DataType = "boolean")]
        public bool IsRegister { get; set; }
    }

    /// <summary>
    /// Takes the same optional styling fields as the login redirect, plus the UserId it applies to.
    /// Unlike the redirects, it declares a bool response.
    /// </summary>
    [DataContract]
    [Api("Requires an API Key, Redirect the user to the login screen, and returns to given returnUrl with the accesstoken as a parameter")]
    [Route("/SendPasswordChange", "GET")]
    public class SendPasswordChange : IReturn<bool>
    {
        [DataMember]
        [ApiMember(DataType = "string", IsRequired = true)]
        public string ApiKey { get; set; }

        [DataMember]
        [ApiMember(DataType = "string", IsRequired = true)]
        public string UserId { get; set; }

        [DataMember]
        [ApiMember(DataType = "string", IsRequired = true)]
        public string RedirectUrl { get; set; }

        [DataMember]
        [ApiMember(DataType = "string")]
        public string Color { get; set; }

        [DataMember]
        [ApiMember(DataType = "string")]
        public string Logo { get; set; }

        [DataMember]
        [ApiMember(DataType = "string")]
        public string Language { get; set; }
    }

    /// <summary>
    /// Carries only the key, the user and the URL to return to, and declares a bool response.
    /// </summary>
    [DataContract]
    [Api("Requires an API Key, Redirect the user to the login screen, and returns to given returnUrl with the accesstoken as a parameter")]
    [Route("/ResendVerifyMail", "GET")]
    public class ResendVerifyMail : IReturn<bool>
    {
        [DataMember]
        [ApiMember(DataType = "string", IsRequired = true)]
        public string ApiKey { get; set; }

        [DataMember]
        [ApiMember(DataType = "string", IsRequired = true)]
        public string UserId { get; set; }

        [DataMember]
        [ApiMember(DataType = "string", IsRequired = true)]
        public string RedirectUrl { get; set; }
    }

    /// <summary>
    /// RedirectUrl is the only input; no API key is declared on this route.
    /// </summary>
    [DataContract]
    [Api("Requires an API Key, Redirect the user to the logout screen, and returns to given returnUrl")]
    [Route("/RedirectToLogoutScreen", "GET")]
    public class RedirectToLogoutScreen : IReturnVoid
    {
        [DataMember]
        [ApiMember(DataType = "string", IsRequired = true)]
        public string RedirectUrl { get; set; }
    }

    /// <summary>
    /// Url is its only member, and it declares no response body.
    /// </summary>
    [DataContract]
    [Route("/RedirectToUrl", "GET")]
    public class RedirectToUrl : IReturnVoid
    {
        [DataMember]
        [ApiMember(DataType = "string", IsRequired = true)]
        public string Url { get; set; }

    }

    /// <summary>
    /// The Authenticate attribute makes ServiceStack require an authenticated session before the
    /// request is handled; unauthenticated calls are refused.
    /// </summary>
    [DataContract]
    [Authenticate]
    [Api("")]
    [Route("/SetCustomerAuth", "POST")]
    public class SetCustomerAuth : IReturn<bool>
    {
        [DataMember]
        [ApiMember(DataType = "string")]
        public string PlatformKey { get; set; }

        [DataMember]
        [ApiMember]
        public Customer Customer { get; set; }
    }

    [DataContract]
    [Authenticate]
    [Api("submit reservation details for online checkin")]
    [Route("/SubmitReservationDetails", "POST")]
    public class SubmitReservationDetails : IReturn<bool>
    {
        /// <summary>
        /// Every reservation-scoped request in this file carries the same resGuid and resCheck
        /// pair, both typed as plain strings.
        /// </summary>
        [DataMember]
        [ApiMember(IsRequired = true, DataType = "string")]
        public string resGuid { get; set; }

        [DataMember]
        [ApiMember(IsRequired = true, DataType = "string")]
        public string resCheck { get; set; }

        [DataMember]
        [ApiMember(IsRequired = true)]
        public ReserveringViewModel reservation { get; set; }
    }

    /// <summary>
    /// Takes only the reservation pair and declares a list of Attachment as its response.
    /// </summary>
    [DataContract]
    [Authenticate]
    [Api("")]
    [Route("/GetAttachments", "POST")]
    public class GetAttachments : IReturn<List<Attachment>>
    {
        [DataMember]
        [ApiMember(IsRequired = true, DataType = "string")]
        public string resGuid { get; set; }

        [DataMember]
        [ApiMember(IsRequired = true, DataType = "string")]
        public string resCheck { get; set; }
    }

    /// <summary>
    /// Declares a plain string response for the given reservation pair and filename.
    /// </summary>
    [DataContract]
    [Authenticate]
    [Api("")]
    [Route("/GetSasTokenForUpload", "POST")]
    public class GetSasTokenForUpload : IReturn<string>
    {
        [DataMember]
        [ApiMember(IsRequired = true, DataType = "string")]
        public string resGuid { get; set; }

        [DataMember]
        [ApiMember(IsRequired = true, DataType = "string")]
        public string resCheck { get; set; }

        [DataMember]
        [ApiMember(IsRequired = true)]
        public string filename { get; set; }
    }

    /// <summary>
    /// Sends one Attachment for the reservation and declares the attachment list as its response,
    /// the same shape GetAttachments returns.
    /// </summary>
    [DataContract]
    [Authenticate]
    [Api("")]
    [Route("/AddAttachment", "POST")]
    public class AddAttachment : IReturn<List<Attachment>>
    {
        [DataMember]
        [ApiMember(IsRequired = true, DataType = "string")]
        public string resGuid { get; set; }

        [DataMember]
        [ApiMember(IsRequired = true, DataType = "string")]
        public string resCheck { get; set; }

        [DataMember]
        [ApiMember(IsRequired = true)]
        public Attachment attachment { get; set; }
    }

    /// <summary>
    /// File is a string, so any binary content must be text-encoded by the sender. DateCreated uses
    /// the serializer's DateTime format. ID is the attachment's (Bijlage) record.
    /// </summary>
    [DataContract]
    public class Attachment
    {
        [DataMember]
        public DateTime DateCreated { get; set; }

        [DataMember]
        public string Name { get; set; }

        [DataMember]
        public int ID { get; set; }

        [DataMember]
        public string File { get; set; }
    }

    /// <summary>
    /// Differs from SubmitReservationDetails by taking a ReserveringPlaceholder instead of a
    /// ReserveringViewModel, declaring the placeholder as its response, and adding the commit and
    /// isV2 flags.
    /// </summary>
    [DataContract]
    [Authenticate]
    [Api("submit reservation details for online checkin")]
    [Route("/SubmitReservationDetails", "POST")]
    public class SubmitReservationDetailsV2 : IReturn<ReserveringPlaceholder>
    {
        [DataMember]
        [ApiMember(IsRequired = true, DataType = "string")]
        public string resGuid { get; set; }
        
        [DataMember]
        [ApiMember(IsRequired = true, DataType = "string")]
        public string resCheck { get; set; }

        [DataMember]
        [ApiMember(IsRequired = true)]
        public ReserveringPlaceholder reservation { get; set; }

        /// <summary>
        /// Both flags are non-nullable bools, so a caller that omits them sends false.
        /// </summary>
        [DataMember]
        [ApiMember(IsRequired = true, DataType = "boolean")]
        public bool commit { get; set; }

        [DataMember]
        [ApiMember(IsRequired = true, DataType = "boolean")]
        public bool isV2 { get; set; }
    }

    /// <summary>
    /// Authenticate("jwt") limits this route to callers authenticated through the JWT provider
    /// rather than any session.
    /// </summary>
    [Route("/UpdateSupportAccess", "POST")]
    [Authenticate("jwt")]
    public class UpdateSupportAccess : IReturn<GiveSupportAccessResponse>
    {
        /// <summary>
        /// The class has no DataContract, so all its public properties are serialized, and without
        /// DataMember attributes.
        /// </summary>
        public bool ChangeAccess { get; set; }
        public int DatabaseId { get; set; }
    }

    public class UpdateSupportAccessResponse
    {
        public bool HasAccess { get; set; }
    }

    /// <summary>
    /// Carries no Authenticate attribute; the caller instead supplies Username and Password in the
    /// request together with the DatabaseId.
    /// </summary>
    [DataContract]
    [Route("/GiveSupportAccess", "POST")]
    public class GiveSupportAccess : IReturn<GiveSupportAccessResponse>
    {
        [DataMember]
        [ApiMember(IsRequired = true, DataType = "bool")]
        public bool ChangeAccess { get; set; }
        [DataMember]
        [ApiMember(IsRequired = true, DataType = "string")]
        public string Username { get; set; }
        [DataMember]
        [ApiMember(IsRequired = true, DataType = "string")]
        public string Password { get; set; }
        [DataMember]
        [ApiMember(IsRequired = true, DataType = "integer")]
        public int DatabaseId { get; set; }
    }
    
    /// <summary>
    /// Guarded by Authenticate and declares an int response.
    /// </summary>
    [DataContract]
    [Authenticate]
    [Api("Submits an reservation without assigning an accommodation")]
    [Route("/SendReservation", "POST")]
    public class SendReservation : IReturn<int>
    {
        /// <summary>
        /// aankomst and vertrek are strings, so binding accepts any text; no date format is checked
        /// in this class.
        /// </summary>
        [DataMember]
        [ApiMember]
        public string aankomst { get; set; }
        [DataMember]
        [ApiMember]
        public string vertrek { get; set; }
        /// <summary>
        /// aantalPersonen is an int and becomes 0 when omitted.
        /// </summary>
        [DataMember]
        [ApiMember]
        public int aantalPersonen { get; set; }
        [DataMember]
        [ApiMember]
        public string extraInfo { get; set; }
        [DataMember]
        [ApiMember]
        public string contactpersoon { get; set; }
        [DataMember]
        [ApiMember]
        public string adres { get; set; }
        [DataMember]
        [ApiMember]
        public string woonplaats { get; set; }
        [DataMember]
        [ApiMember]
        public string postcode { get; set; }
        [DataMember]
        [ApiMember]
        public string land { get; set; }
        [DataMember]
        [ApiMember]
        public string telefoon { get; set; }
        [DataMember]
        [ApiMember]
        public string email { get; set; }
        [DataMember]
        [ApiMember]
        public string betaler { get; set; }
        [DataMember]
        [ApiMember]
        public string bank { get; set; }
        [DataMember]
        [ApiMember]
        public string iban { get; set; }
        [DataMember]
        [ApiMember]
        public string bic { get; set; }
        [DataMember]
        [ApiMember]
        public string opmerkingen { get; set; }
    }

    /// <summary>
    /// Holds the params object of the JSON-RPC booking request in SubmitAtLeisureBooking.
    /// </summary>
    [DataContract]
    public class AtLeisureBookingParams
    {
        [DataMember]
        [ApiMember]
        public string ProductPartnerCode { get; set; }
        [DataMember]
        [ApiMember]
        public string ProductPartnerPassword { get; set; }
        [DataMember]
        [ApiMember]
        public string TestBooking { get; set; }
        [DataMember]
        [ApiMember]
        public string LeisureBookingId { get; set; }
        [DataMember]
        [ApiMember]
        public string AccommodationId { get; set; }
        [DataMember]
        [ApiMember]
        public string UnitId { get; set; }
        /// <summary>
        /// Dates and time windows are kept as strings, so their format passes through binding
        /// unchecked.
        /// </summary>
        [DataMember]
        [ApiMember]
        public string ArrivalDate { get; set; }
        [DataMember]
        [ApiMember]
        public string ArrivalTimeFrom { get; set; }
        [DataMember]
        [ApiMember]
        public string ArrivalTimeUntil { get; set; }
        [DataMember]
        [ApiMember]
        public string DepartureDate { get; set; }
        [DataMember]
        [ApiMember]
        public string DepartureTimeFrom { get; set; }
        [DataMember]
        [ApiMember]
        public string DepartureTimeUntil { get; set; }
        /// <summary>
        /// The five guest and pet counts are ints and default to 0 when absent, for example a
        /// request naming only 2 adults yields 0 children, babies, youths and pets.
        /// </summary>
        [DataMember]
        [ApiMember]
        public int NumberOfAdults { get; set; }
        [DataMember]
        [ApiMember]
        public int NumberOfChildren { get; set; }
        [DataMember]
        [ApiMember]
        public int NumberOfBabies { get; set; }
        [DataMember]
        [ApiMember]
        public int NumberOfYouths { get; set; }
        [DataMember]
        [ApiMember]
        public int NumberOfPets { get; set; }
        [DataMember]
        [ApiMember]
        public string CustomerTitle { get; set; }
        [DataMember]
        [ApiMember]
        public string CustomerFirstname { get; set; }
        [DataMember]
        [ApiMember]
        public string CustomerLastname { get; set; }
        [DataMember]
        [ApiMember]
        public string CustomerAddress { get; set; }
        [DataMember]
        [ApiMember]
        public string CustomerZipcode { get; set; }
        [DataMember]
        [ApiMember]
        public string CustomerCity { get; set; }
        [DataMember]
        [ApiMember]
        public string CustomerCountry { get; set; }
        [DataMember]
        [ApiMember]
        public string CustomerTelephone { get; set; }
        [DataMember]
        [ApiMember]
        public string CustomerEmail { get; set; }
        [DataMember]
        [ApiMember]
        public string CustomerLanguage { get; set; }
    }

    /// <summary>
    /// Carries the result member of the JSON-RPC reply. BookingSuccess is a string rather than a
    /// bool, so callers compare text values.
    /// </summary>
    public class Result
    {
        public string BookingSuccess { get; set; }
        public string BookingId { get; set; }
        /// <summary>
        /// Typed as object, so the serializer writes whatever value is assigned, whether text or a
        /// nested structure.
        /// </summary>
        public object BookingMessage { get; set; }
    }

    /// <summary>
    /// Mirrors the JSON-RPC response envelope: protocol version, result object and the id that
    /// pairs the reply with the request.
    /// </summary>
    public class SubmitAtLeisureBookingResult
    {
        public string jsonrpc { get; set; }
        public Result result { get; set; }
        public int id { get; set; }
    }

    /// <summary>
    /// The route keeps the account name in the path, and DataMember names on Type and Email bind to
    /// the literal form keys "type" and "data[email]".
    /// </summary>
    [DataContract]
    [Api("Subscribes or Unsubsribes as email adress")]
    [Route("/UpdateSubscription/{accountname}/", "POST")]
    public class UpdateSubscription : IReturn<bool>
    {
        /// <summary>
        /// ServiceStack matches the {accountname} path variable to this property without regard to
        /// case, so the value comes from the URL, not the body.
        /// </summary>
        [DataMember]
        [ApiMember]
        public string AccountName { get; set; }
        [DataMember(Name = "type")]
        [ApiMember]
        public string Type { get; set; }
        [DataMember(Name = "data[email]")]
        [ApiMember]
        public string Email { get; set; }
    }

    /// <summary>
    /// IRequiresRequestStream makes ServiceStack skip deserializing the request body into this DTO
    /// and hand over the raw body stream instead. The JSON-RPC members are filled from the body
    /// only if that stream is read and deserialized.
    /// </summary>
    [DataContract]
    [Api("Submits an reservation from AtLeisure")]
    [Route("/SubmitAtLeisureBooking/", "POST")]
    public class SubmitAtLeisureBooking : IReturn<SubmitAtLeisureBookingResult>, IRequiresRequestStream
    {
        /// <summary>
        /// Has no DataMember, so under DataContract it is never serialized. It exposes the unread
        /// request body, which can be read only once.
        /// </summary>
        public System.IO.Stream RequestStream { get; set; }
        [DataMember]
        [ApiMember]
        public string jsonrpc { get; set; }
        [DataMember]
        [ApiMember]
        public string method { get; set; }
        /// <summary>
        /// The @ prefix lets the C# keyword params serve as the property name. Its serialized name
        /// stays "params", matching the JSON-RPC member.
        /// </summary>
        [DataMember]
        [ApiMember]
        public AtLeisureBookingParams @params { get; set; }
        [DataMember]
        [ApiMember]
        public int id { get; set; }
    }
}
