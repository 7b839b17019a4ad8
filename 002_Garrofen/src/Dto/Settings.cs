/*
 * Data-contract shape for a flat set of settings: address and name, five free input strings, guest
 * age limits and guest count bounds, online payment options and credentials, image dimensions in
 * three sizes, permission switches, bank details and messaging switches. It only holds values, and
 * nothing here validates or derives them.
 */
using Garrofen.Business.Interfaces;
using System;
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    [DataContract]
    public class Settings
    {
        [DataMember]
        public string Adress { get; set; }
        [DataMember]
        public bool BookPerGroup { get; set; }
        [DataMember]
        public string FreeInput1 { get; set; }
        [DataMember]
        public string FreeInput2 { get; set; }
        [DataMember]
        public string FreeInput3 { get; set; }
        [DataMember]
        public string FreeInput4 { get; set; }
        [DataMember]
        public string FreeInput5 { get; set; }
        [DataMember]
        public bool GeneratePaymentWhenPayedOnline { get; set; }
        /// <summary>
        /// The age limits are nullable, so each can be left unset; no check here orders MaxAgeBaby,
        /// MaxAgeChild, MaxAgeYouth and MinAgeSenior against each other.
        /// </summary>
        [DataMember]
        public int? MaxAgeBaby { get; set; }
        [DataMember]
        public int? MaxAgeChild { get; set; }
        [DataMember]
        public int? MaxAgeYouth { get; set; }
        /// <summary>
        /// Nullable, so a latest booking date may be left unset.
        /// </summary>
        [DataMember]
        public DateTime? MaxBookingDate { get; set; }
        [DataMember]
        public int? MinAgeSenior { get; set; }
        /// <summary>
        /// A plain switch beside the payment details; nothing here clears or requires those details
        /// when it is false.
        /// </summary>
        [DataMember]
        public bool OnlinePaymentActive { get; set; }
        [DataMember]
        public AmountToPay OnlinePaymentAmount { get; set; }
        [DataMember]
        public string OnlinePaymentLogin { get; set; }
        [DataMember]
        public string OnlinePaymentPassword { get; set; }
        [DataMember]
        public OnlinePaymentMethods OnlinePaymentMethods { get; set; } 
        [DataMember]
        public string PostalPlusCity { get; set; }
        [DataMember]
        public string Name { get; set; }
        [DataMember]
        public int NumberOfAccommodations { get; set; }
        /// <summary>
        /// The guest count bounds are nullable; no check here keeps the minimum at or below the
        /// maximum.
        /// </summary>
        [DataMember]
        public int? MinimumNumberOfGuests { get; set; }
        [DataMember]
        public int? MaximumNumberOfGuests { get; set; }
        /// <summary>
        /// Height and width are held as separate nullable values for each size, so one size may be
        /// set while another is not.
        /// </summary>
        [DataMember]
        public int? HeightSmall { get; set; }
        [DataMember]
        public int? WidthSmall { get; set; }
        [DataMember]
        public int? HeightMedium { get; set; }
        [DataMember]
        public int? WidthMedium { get; set; }
        [DataMember]
        public int? HeightLarge { get; set; }
        [DataMember]
        public int? WidthLarge { get; set; }
        [DataMember]
        public string OnlinebetalenSuccessUrl { get; set; }
        [DataMember]
        public string OnlinebetalenFailedUrl { get; set; }
        [DataMember]
        public bool BetalenViaMijnOmgeving { get; set; }
        [DataMember]
        public bool CanEditTravelerStay { get; set; }
        [DataMember]
        public bool ShowInvoiceNumber { get; set; }
        [DataMember]
        public bool CanSetExpectedArrival { get; set; }
        [DataMember]
        public bool CanSetExpectedDeparture { get; set; }
        [DataMember]
        public bool CanUploadAttachment { get; set; }
        [DataMember]
        public string CurrencyMyReservation { get; set; }
        [DataMember]
        public DateTime? MaxCheckinTime { get; set; }

        /// <summary>
        /// From here on most members have internal setters, so only code in this assembly can
        /// assign them while outside callers can only read them; UseOwnerMessages and
        /// UseGuestMessages at the end are publicly settable again.
        /// </summary>
        [DataMember]
        public int? DefaultRateplan { get; internal set; }
        [DataMember]
        public bool RateplanRequired { get; internal set; }
        [DataMember]
        public string Iban { get; internal set; }
        [DataMember]
        public string Bic { get; internal set; }
        [DataMember]
        public bool ShouldAskForLicensePlate { get; internal set; }
        /// <summary>
        /// A plain int, so an unset value reads as zero rather than null.
        /// </summary>
        [DataMember]
        public int MaxBookNights { get; internal set; }
        [DataMember]
        public bool CanCreateBookingOwners { get; internal set; }
        [DataMember]
        public bool CanCreateBlockOwners { get; internal set; }
        [DataMember]
        public bool CanCreateBookingBookingForOther { get; internal set; }
        [DataMember]
        public bool CanShowOwnerRevenue { get; internal set; }
        [DataMember]
        public bool HideBankDetailsInPortal { get; internal set; }
        [DataMember]
        public bool RevenueWholePark { get; internal set; }
        [DataMember]
        public bool OwnerCanApproveOptions { get; internal set; }
        [DataMember]
        public string InvoicePrefix { get; internal set; }
        [DataMember]
        public bool OwnerCanCreateContentUpdates { get; internal set; }
        [DataMember]
        public bool UseOwnerMessages { get; set; }
        [DataMember]
        public bool UseGuestMessages { get; set; }
    }
}
