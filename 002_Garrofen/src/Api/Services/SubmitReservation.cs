using System;
using System.Runtime.Serialization;
using Garrofen.Api.Responses;
using Garrofen.Business.Interfaces;
using Garrofen.Dto;
using ServiceStack;

namespace Garrofen.Api.Services
{
  /// <summary>
  /// Request contract for creating one reservation; POST only and the caller must be authenticated,
  /// so the body carries everything rather than the route.
  /// </summary>
  [DataContract]
  [Api("Submits an reservation"), Authenticate, Route("/SubmitReservation", "POST")]
  public class SubmitReservation : IReturn<SubmitReservationResponse>
  {
    /// <summary>
    /// Proof of payment.
    /// </summary>
    [DataMember, ApiMember(DataType = "string", Description = "Base64 encoded bytearray")]
    public string Attachment { get; set; }
    /// <summary>
    /// Name of the proof of payment.
    /// </summary>
    [DataMember, ApiMember(DataType = "string", Description = "Name of the attachment")]
    public string AttachmentName { get; set; }
    /// <summary>
    /// Proof of payment.
    /// </summary>
    [DataMember, ApiMember(DataType = "string", Description = "Base64 encoded bytearray")]
    public string Attachment2 { get; set; }

    /// <summary>
    /// Name of the proof of payment.
    /// </summary>
    [DataMember, ApiMember(DataType = "string", Description = "Name of the attachment")]
    public string AttachmentName2 { get; set; }

    /// <summary>
    /// Comments
    /// </summary>
    [DataMember, ApiMember]
    public string Comments { get; set; }

    /// <summary>
    /// Garrofen language id.
    /// </summary>
    [DataMember, ApiMember(DataType = "integer")]
    public int LanguageId { get; private set; }

    /// <summary>
    /// ISO 639-1 language code.
    /// </summary>
    [DataMember, ApiMember(DataType = "string", Description = "ISO 639-1 language code")]
    public string LanguageCode { get; private set; }

    /// <summary>
    /// ISO 3166-1 alpha-2 country code.
    /// </summary>
    [DataMember, ApiMember(DataType = "string")]
    public string CountryCode { get; private set; }

    /// <summary>
    /// Gets or sets the object_id for this reservation.
    /// </summary>
    [DataMember, ApiMember(DataType = "integer")]
    public int ObjectId { get; set; }


    /// <summary>
    /// Gets or sets the accomodations.
    /// </summary>
    /// <value>The accomodations.</value>
    [DataMember]
    public Accomodation[] Accommodations { get; set; }


    /// <summary>
    /// Object group the reservation is made in.
    /// </summary>
    [DataMember, ApiMember(DataType = "integer")]
    public int GroupId { get; set; }

    /// <summary>
    /// Free-text answer to where the guest found the accommodation.
    /// </summary>
    [DataMember, ApiMember]
    public string WhereFound { get; set; }

    /// <summary>
    /// Arrival is not marked required in the API metadata, unlike Departure, though as a
    /// non-nullable DateTime it is always sent.
    /// </summary>
    [DataMember, ApiMember(DataType = "date")]
    public DateTime Arrival { get; set; }

    /// <summary>
    /// Gets or sets the expected checkin time.
    /// </summary>
    /// <value>The expected checkin time.</value>
    [DataMember, ApiMember(DataType = "datetime")]
    public DateTime? ExpectedCheckinTime { get; set; }

    /// <summary>
    /// Required; with Arrival it bounds the stay.
    /// </summary>
    [DataMember, ApiMember(IsRequired = true, DataType = "date")]
    public DateTime Departure { get; set; }

    /// <summary>
    /// Required guest count; the other guest categories below are nullable, so leaving them out
    /// differs from sending zero.
    /// </summary>
    [DataMember, ApiMember(IsRequired = true, DataType = "integer")]
    public int Adults { get; set; }

    /// <summary>
    /// Nullable, so an absent value stays distinguishable from zero children.
    /// </summary>
    [DataMember, ApiMember(DataType = "integer")]
    public int? Childs { get; set; }

    /// <summary>
    /// Nullable like the other optional guest counts.
    /// </summary>
    [DataMember, ApiMember(DataType = "integer")]
    public int? Babies { get; set; }

    /// <summary>
    /// Nullable like the other optional guest counts.
    /// </summary>
    [DataMember, ApiMember(DataType = "integer")]
    public int? Youths { get; set; }

    /// <summary>
    /// Nullable like the other optional guest counts.
    /// </summary>
    [DataMember, ApiMember(DataType = "integer")]
    public int? Pets { get; set; }

    /// <summary>
    /// Nullable like the other optional guest counts.
    /// </summary>
    [DataMember, ApiMember(DataType = "integer")]
    public int? Seniors { get; set; }

    /// <summary>
    /// Structured list of extra costs, next to the comma-separated Costs and CostsWithPrice strings
    /// below.
    /// </summary>
    [DataMember, ApiMember]
    public ExtraCostSpecification[] ExtraCosts { get; set; }

    /// <summary>
    /// Comma seperated list of costs and amount like id,amount,id,amount
    /// example: 1,1,5,1,12,1
    /// </summary>
    [DataMember, ApiMember(Description = "Comma seperated list of costs and amount like id,amount,id,amount example: 1,1,5,1,12,1")]
    public string Costs { get; set; }

    /// <summary>
    /// Comma seperated list of costs amount and price in cents
    /// like id,amount,price,id,amount,price
    /// example: 1,1,2525,1,12,10000
    /// </summary>
    [DataMember, ApiMember(Description = "Comma seperated list of costs amount and price in cents like id,amount,price,id,amount,price example: 1,1,2525,1,12,10000")]
    public string CostsWithPrice { get; set; }

    /// <summary>
    /// Required customer salutation.
    /// </summary>
    [DataMember, ApiMember(IsRequired = true)]
    public string CustomerSalutation { get; set; }

    /// <summary>
    /// Required customer first name.
    /// </summary>
    [DataMember, ApiMember(IsRequired = true)]
    public string CustomerFirstName { get; set; }

    /// <summary>
    /// The only name part explicitly marked optional.
    /// </summary>
    [DataMember, ApiMember(IsRequired = false)]
    public string CustomerMiddleName { get; set; }
    /// <summary>
    /// Required customer last name.
    /// </summary>
    [DataMember, ApiMember(IsRequired = true)]
    public string CustomerLastName { get; set; }

    /// <summary>
    /// Optional coupon code.
    /// </summary>
    [DataMember, ApiMember]
    public string CouponCode { get; set; }

    /// <summary>
    /// Address parts are sent separately: street, house number and addition.
    /// </summary>
    [DataMember, ApiMember]
    public string CustomerStreet { get; set; }

    /// <summary>
    /// Kept as a string, so it may hold more than digits.
    /// </summary>
    [DataMember, ApiMember]
    public string CustomerHouseNumber { get; set; }

    /// <summary>
    /// Suffix to the house number.
    /// </summary>
    [DataMember, ApiMember]
    public string CustomerHouseNumberAddition { get; set; }

    /// <summary>
    /// Landline number, separate from the mobile number.
    /// </summary>
    [DataMember, ApiMember]
    public string CustomerPhone { get; set; }

    /// <summary>
    /// Mobile number, separate from the landline number.
    /// </summary>
    [DataMember, ApiMember]
    public string CustomerMobile { get; set; }

    /// <summary>
    /// Required customer email address.
    /// </summary>
    [DataMember, ApiMember(IsRequired = true)]
    public string CustomerEmail { get; set; }
    /// <summary>
    /// Postal code, kept as a string.
    /// </summary>
    [DataMember, ApiMember]
    public string CustomerPostalCode { get; set; }

    /// <summary>
    /// City of the customer address.
    /// </summary>
    [DataMember, ApiMember]
    public string CustomerCity { get; set; }

    /// <summary>
    /// An integer id, unlike CountryCode above, which is an ISO 3166-1 alpha-2 string.
    /// </summary>
    [DataMember, ApiMember(DataType = "integer")]
    public int CustomerCountry { get; set; }

    /// <summary>
    /// Comma seperated list of guests and birth dates
    /// like name,date
    /// example: Wim, 1978-10-15, Piet, 1980-11-21
    /// </summary>
    [DataMember, ApiMember(Description = "Comma seperated list of guests and birth dates like name,date example: Wim, 1978-10-15, Piet, 1980-11-21")]
    public string Guests { get; set; }

    /// <summary>
    /// Travelers that make the reservation.
    /// </summary>
    [DataMember, ApiMember]
    public Traveler[] Travelers { get; set; }

    /// <summary>
    /// Amounts are in whole cents as int; for example 2525 means 25.25.
    /// </summary>
    [DataMember, ApiMember]
    public int RentInCents { get; set; }

    /// <summary>
    /// Amount already paid, also in cents.
    /// </summary>
    [DataMember, ApiMember]
    public int AmountPayedInCents { get; set; }

    /// <summary>
    /// Id of the payment record.
    /// </summary>
    [DataMember, ApiMember]
    public int PaymentId { get; set; }

    /// <summary>
    /// Accommodation preference, sent as an integer.
    /// </summary>
    [DataMember, ApiMember]
    public int PreferenceAccommodation { get; set; }

    /// <summary>
    /// Gets or sets the external res number. Ussed by touroperators to identify a booking based on their own reservation number.
    /// max 50 chars.
    /// </summary>
    /// <value>The external res number.</value>
    [DataMember, ApiMember]
    public string ExternalReservationNumber { get; set; }


    // ONLINE PAYMENT

    /// <summary>
    /// The payment method that has been used online
    /// </summary>
    [DataMember, ApiMember(DataType = "PaymentMethods")]
    public OnlinePaymentMethods MolliePaymentMethod { get; set; }

    /// <summary>
    /// The mollie API key
    /// </summary>
    [DataMember, ApiMember]
    public string MollieApiKey { get; set; }

    /// <summary>
    /// Mollie uses cents
    /// </summary>
    [DataMember, ApiMember(DataType = "integer", Description = "Amount to pay in cents")]
    public int MollieAmountToPay { get; set; }

    /// <summary>
    /// Description passed along with the Mollie payment.
    /// </summary>
    [DataMember, ApiMember]
    public string MollieDescription { get; set; }

    /// <summary>
    /// Mollie return address, as a string.
    /// </summary>
    [DataMember, ApiMember]
    public string MollieReturnUrl { get; set; }

    /// <summary>
    /// Mollie webhook address, as a string.
    /// </summary>
    [DataMember, ApiMember]
    public string MollieWebHook { get; set; }

    /// <summary>
    /// Issuer chosen for the Mollie payment.
    /// </summary>
    [DataMember, ApiMember]
    public string MollieIssuer { get; set; }

    /// <summary>
    /// The payment method that has been used online
    /// </summary>
    [DataMember, ApiMember(DataType = "PaymentMethods")]
    public OnlinePaymentMethods TargetPayPaymentMethod { get; set; }

    /// <summary>
    /// The TargetPay layout code
    /// </summary>
    [DataMember, ApiMember]
    public string TargetPayLayoutCode { get; set; }

    /// <summary>
    /// TargetPay uses cents
    /// </summary>
    [DataMember, ApiMember(DataType = "integer", Description = "Amount to pay in cents")]
    public int TargetPayAmountToPay { get; set; }

    /// <summary>
    /// Description passed along with the TargetPay payment.
    /// </summary>
    [DataMember, ApiMember]
    public string TargetPayDescription { get; set; }

    /// <summary>
    /// TargetPay return address, as a string.
    /// </summary>
    [DataMember, ApiMember]
    public string TargetPayReturnUrl { get; set; }

    /// <summary>
    /// TargetPay report address, as a string.
    /// </summary>
    [DataMember, ApiMember]
    public string TargetPayReportUrl { get; set; }

    /// <summary>
    /// Bank id for an iDEAL payment through TargetPay.
    /// </summary>
    [DataMember, ApiMember]
    public string TargetPayIdealBankId { get; set; }

    /// <summary>
    /// Flag to indicate the first paypal callback. URL is SiteUrl/{website_slug}/paypal/first-callback/{id}
    /// </summary>
    [DataMember, ApiMember(IsRequired = false)]
    public string FreeField1 { get; set; }

    /// <summary>
    /// Flag to indicate the second paypal callback. URL is SiteUrl/{website_slug}/paypal/second-callback/{id}
    /// </summary>
    [DataMember, ApiMember(IsRequired = false)]
    public string FreeField2 { get; set; }

    /// <summary>
    /// Optional free-form field with no fixed meaning in this contract.
    /// </summary>
    [DataMember, ApiMember(IsRequired = false)]
    public string FreeField3 { get; set; }

    /// <summary>
    /// Optional free-form field with no fixed meaning in this contract.
    /// </summary>
    [DataMember, ApiMember(IsRequired = false)]
    public string FreeField4 { get; set; }

    /// <summary>
    /// Optional free-form field with no fixed meaning in this contract.
    /// </summary>
    [DataMember, ApiMember(IsRequired = false)]
    public string FreeField5 { get; set; }

    // ArrangementID
    [DataMember, ApiMember(DataType = "integer")]
    public int? ArrangementId { get; set; }

    /// <summary>
    /// Gets or sets the arrangement ids. This is a list of allowed arrangement for a reservation.
    /// </summary>
    /// <value>The arrangement ids.</value>
    [DataMember, ApiMember]
    public int[] ArrangementIds { get; set; }

    // RateplanId
    [DataMember, ApiMember(DataType = "integer")]
    public int? RateplanId { get; set; }

    // External touroperatorname
    [DataMember, ApiMember(IsRequired = false)]
    public string TouroperatorName { get; set; }

    // Skip sending mails
    [DataMember, ApiMember(DataType = "bool")]
    public bool SkipSendMail { get; set; }

    /// <summary>
    /// Checkbox subscribe to newsletter
    /// </summary>
    [DataMember, ApiMember(DataType = "bool")]
    public bool SubscribeToNewsletter { get; set; }

    /// <summary>
    /// The source (link url) = where found.
    /// </summary>
    /// <value>The source.</value>
    [DataMember, ApiMember]
    public string Source { get; set; }
    }
}
