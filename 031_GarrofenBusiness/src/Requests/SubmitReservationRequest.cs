/*
 * Message carrying what is needed to submit one reservation, declaring SubmitReservationResult as
 * its reply. It covers stay dates, accommodation and group, guest counts, customer contact
 * details, costs, payment and TargetPay settings, attachments, free fields, and source or channel
 * data. It is a flat property bag with no logic, so each value is either what the sender set or
 * the type's default.
 */
using System;
using System.Collections.Generic;
using Garrofen.Api.Services;
using Garrofen.Business.Interfaces;
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;
using Garrofen.Data.Models;

namespace Garrofen.Business.Requests
{
    public class SubmitReservationRequest : IRespondWith<SubmitReservationResult>
    {
        public string AttachmentName { get; set; }
        public string Attachment { get; set; }
        public string CouponCode { get; set; }
        public int LanguageId { get; set; }
        public string LanguageCode { get; set; }
        public string CountryCode { get; set; }
        public DateTime Arrival { get; set; }
        /// <summary>
        /// Nullable, unlike Arrival and Departure, so a missing check-in time stays null instead of
        /// becoming DateTime.MinValue.
        /// </summary>
        public DateTime? ExpectedCheckinTime { get; set; }
        public DateTime Departure { get; set; }
        public int AccommodationId { get; set; }
        public int GroupId { get; set; }
        public int Adults { get; set; }
        public int Childs { get; set; }
        public int Youths { get; set; }
        public int Babies { get; set; }
        public string Costs { get; set; }
        public string CostsWithPrice { get; set; }
        public string Comments { get; set; }
        public string WhereFound { get; set; }
        /// <summary>
        /// Pets and Seniors are nullable, so an absent count differs from zero, while Adults,
        /// Childs, Youths and Babies default to 0.
        /// </summary>
        public int? Pets { get; set; }
        public int? Seniors { get; set; }
        public string CustomerSalutation { get; set; }
        public string CustomerFirstName { get; set; }
        public string CustomerMiddleName { get; set; }
        public string CustomerLastName { get; set; }
        public string CustomerStreet { get; set; }
        public string CustomerHousenumber { get; set; }
        public string CustomerHousenumberAddition { get; set; }
        public string CustomerPhone { get; set; }
        public string CustomerMobile { get; set; }
        public string CustomerEmail { get; set; }
        public string CustomerPostalCode { get; set; }
        public string CustomerCity { get; set; }
        public int CustomerCountry { get; set; }
        public string Guests { get; set; }
        public Traveler[] Travelers { get; set; }
        /// <summary>
        /// Amounts are whole cents in an int, so the largest sum is 2,147,483,647 cents, about
        /// 21,474,836.47 in currency units; 1250 stands for 12.50.
        /// </summary>
        public int RentInCents { get; set; }
        public int AmountPayedInCents { get; set; }
        public int PaymentId { get; set; }
        public int PreferenceAccommodation { get; set; }
        public string ExternalReservationNumber { get; set; }
        public string Source { get; set; }
        public IEnumerable<Accomodation> Accomodations { get; set; }
        public string FreeField1 { get; set; }

        public string FreeField2 { get; set; }

        public string FreeField3 { get; set; }

        public string FreeField4 { get; set; }

        public string FreeField5 { get; set; }
        /// <summary>
        /// ExtraCosts and Accomodations have no initializer, so both are null unless the sender
        /// fills them.
        /// </summary>
        public List<ExtraCostSpecification> ExtraCosts { get; set; }

        public string TouroperatorName { get; set; }
        public string TargetPayLayoutCode { get; set; }
        public int TargetPayAmountToPay { get; set; }
        public string TargetPayDescription { get; set; }
        public string TargetPayReturnUrl { get; set; }
        public string TargetPayReportUrl { get; set; }
        public string TargetPayIdealBankId { get; set; }
        public OnlinePaymentMethods TargetPayPaymentMethod { get; set; }
        /// <summary>
        /// A single nullable ArrangementId sits beside the ArrangementIds array, which starts null
        /// rather than empty, so readers must check for null.
        /// </summary>
        public int? ArrangementId { get; set; }
        public int? RateplanId { get; set; }
        public bool SkipSendMail { get; set; }
        public ReserveringStatus? ReservationStatusForGarrofen { get; set; }

        public int? KlantId { get; set; }

        public string OpenId { get; set; }

        public string Attachment2 { get; set; }
        public string AttachmentName2 { get; set; }

        public bool SubscribeToNewsletter { get; set; }

        public int[] ArrangementIds { get; set; } = null;
    }
}
