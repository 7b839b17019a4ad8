/*
 * Serializable reservation aggregate holding booked lines, informational lines, payments, a guest
 * and an invoice guest, and travelers. It also carries the stay dates, party counts, totals, and
 * the payment, commission and housekeeping fields. Lines, informational lines and travelers each
 * also carry their own ReservationId while sitting in these lists. The collection properties have
 * no initializer, so they stay null until assigned.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.OTA.Classes.Definitions
{
    [DataContract]
    public class Reservation
    {
        [DataMember]
        public int Id { get; set; }

        /// <summary>
        /// Lines holds booked items, each of which can nest SubLines. InformationalLines is a
        /// separate list of similar priced entries that have no rateplan links.
        /// </summary>
        [DataMember]
        public List<ReservationLine> Lines { get; set; }

        [DataMember]
        public List<InformationalLine> InformationalLines { get; set; }

        [DataMember]
        public List<Payment> Payments { get; set; }

        /// <summary>
        /// InvoiceGuest and Guest are separate references, so the invoice can go to a party other
        /// than the guest; InvoiceToOtherAccount further down is a separate flag.
        /// </summary>
        [DataMember]
        public Guest InvoiceGuest { get; set; }

        [DataMember]
        public Guest Guest { get; set; }

        [DataMember]
        public string Touroperator { get; set; }

        [DataMember]
        public List<Traveler> Travelers { get; set; }


        [DataMember]
        public System.Guid GUID { get; set; }

        /// <summary>
        /// Adults is a plain int that defaults to 0, while Baby, Child, Youth, Senior and Pets
        /// further down are nullable.
        /// </summary>
        [DataMember]
        public int Adults { get; set; }

        /// <summary>
        /// Arrival and Departure are required dates; an unset value is DateTime.MinValue, not null.
        /// </summary>
        [DataMember]
        public DateTime Arrival { get; set; }


        [DataMember]
        public DateTime Departure { get; set; }


        /// <summary>
        /// ReservationNumber and InvoiceNumber are nullable and are distinct from the non-nullable
        /// Id.
        /// </summary>
        [DataMember]
        public int? ReservationNumber { get; set; }


        [DataMember]
        public int? InvoiceNumber { get; set; }


        [DataMember]
        public DateTime? ExpireDate { get; set; }


        [DataMember]
        public DateTime? BookingDate { get; set; }


        [DataMember]
        public string Memo { get; set; }


        /// <summary>
        /// Status is a raw int with no enum here; OriginalStatus further down is its nullable
        /// counterpart.
        /// </summary>
        [DataMember]
        public int Status { get; set; }


        [DataMember]
        public DateTime? CheckinTime { get; set; }


        [DataMember]
        public DateTime? CheckoutTime { get; set; }


        [DataMember]
        public DateTime? DateChanged { get; set; }


        [DataMember]
        public DateTime? ConfirmationDate { get; set; }


        [DataMember]
        public DateTime? InvoiceDate { get; set; }


        [DataMember]
        public DateTime? CancellationDate { get; set; }


        /// <summary>
        /// All totals are nullable decimals, so a missing total is null rather than 0; tax is split
        /// into low, high, other and zero buckets.
        /// </summary>
        [DataMember]
        public decimal? TotalInclusiveTax { get; set; }


        [DataMember]
        public decimal? TotalExclusiveTax { get; set; }


        [DataMember]
        public decimal? TotalTaxLow { get; set; }


        [DataMember]
        public decimal? TotalTaxHigh { get; set; }


        [DataMember]
        public decimal? TotalTaxOther { get; set; }


        [DataMember]
        public decimal? TotalTaxZero { get; set; }


        [DataMember]
        public DateTime? PrePaymentDate { get; set; }


        [DataMember]
        public DateTime? PaymentDate { get; set; }


        [DataMember]
        public string Tag { get; set; }


        [DataMember]
        public int? SourceReservationId { get; set; }


        [DataMember]
        public bool Blocked { get; set; }


        /// <summary>
        /// This member is private but marked as a data member, so the serializer reads and writes
        /// it while other code cannot reach it.
        /// </summary>
        [DataMember]
        private string SourceAccommodationId { get; set; }


        /// <summary>
        /// Commission is held both as a percentage and as an amount, and this class does not derive
        /// either one from the other.
        /// </summary>
        [DataMember]
        public decimal? CommissionPercentage { get; set; }


        [DataMember]
        public decimal? CommissionAmount { get; set; }


        /// <summary>
        /// Held as a string, not a bool, as is HasBeenIncludedInOwnerInvoice further down.
        /// </summary>
        [DataMember]
        public string HasBeenProccessedInOwnerInvoice { get; set; }


        [DataMember]
        public decimal? AmountPayed { get; set; }


        [DataMember]
        public string FoundBy { get; set; }


        [DataMember]
        public string OwnTag { get; set; }


        [DataMember]
        public int? Flag { get; set; }


        [DataMember]
        public int? Color { get; set; }


        /// <summary>
        /// A nullable date rather than a deletion flag; null is its unset state.
        /// </summary>
        [DataMember]
        public DateTime? IsDeleted { get; set; }


        [DataMember]
        public bool ProvisieIsCalculatedExlusiveTax { get; set; }


        [DataMember]
        public string OnlinePaymentId { get; set; }


        [DataMember]
        public decimal? OnlinePaymentAmount { get; set; }


        [DataMember]
        public int? OnlinePaymentType { get; set; }


        /// <summary>
        /// PrePaymentAmount and PayOnArrival are nullable, while AmountOutstanding further down is
        /// a plain decimal that reads 0 when unset.
        /// </summary>
        [DataMember]
        public decimal? PrePaymentAmount { get; set; }


        [DataMember]
        public decimal? PayOnArrival { get; set; }


        [DataMember]
        public bool CheckedIn { get; set; }


        [DataMember]
        public bool InvoiceToOtherAccount { get; set; }


        [DataMember]
        public int? Baby { get; set; }


        [DataMember]
        public int? Child { get; set; }


        [DataMember]
        public int? Youth { get; set; }


        [DataMember]
        public int? Senior { get; set; }


        [DataMember]
        public int? Pets { get; set; }


        [DataMember]
        public string FreeField1 { get; set; }


        [DataMember]
        public string FreeField2 { get; set; }


        [DataMember]
        public string FreeField3 { get; set; }


        [DataMember]
        public string FreeField4 { get; set; }


        [DataMember]
        public string FreeField5 { get; set; }


        [DataMember]
        public string MemoIntern { get; set; }


        [DataMember]
        public string CollectInvoiceID { get; set; }


        [DataMember]
        public decimal? TouroperatorProvisionPercentage { get; set; }


        [DataMember]
        public decimal? TouroperatorProvisionAmount { get; set; }


        [DataMember]
        public string ICEName { get; set; }


        [DataMember]
        public string ICENumber { get; set; }


        [DataMember]
        public string ExcludedTasks { get; set; }


        [DataMember]
        public string ExternalBookkeepingId { get; set; }


        [DataMember]
        public string HouseKeepingText { get; set; }


        [DataMember]
        public string HousekeepingText2 { get; set; }


        [DataMember]
        public string HousekeepingText3 { get; set; }


        [DataMember]
        public string HousekeepingText4 { get; set; }


        [DataMember]
        public string HousekeepingText5 { get; set; }


        /// <summary>
        /// Housekeeping texts and numbers come in five numbered pairs, and the decimals are
        /// non-nullable with a default of 0.
        /// </summary>
        [DataMember]
        public decimal HouseKeeping1 { get; set; }


        [DataMember]
        public decimal HouseKeeping2 { get; set; }


        [DataMember]
        public decimal HouseKeeping3 { get; set; }


        [DataMember]
        public decimal HouseKeeping4 { get; set; }


        [DataMember]
        public decimal HouseKeeping5 { get; set; }


        [DataMember]
        public string Source { get; set; }


        [DataMember]
        public string ExternReservationNumber { get; set; }


        [DataMember]
        public System.Guid OnlineCheckinId { get; set; }


        [DataMember]
        public string HasBeenIncludedInOwnerInvoice { get; set; }


        [DataMember]
        public int? TouroperatorID { get; set; }


        [DataMember]
        public string HcontrolPin { get; set; }


        [DataMember]
        public decimal AmountOutstanding { get; set; }


        [DataMember]
        public int? LanguageId { get; set; }

        /// <summary>
        /// ErrorMessage and ErrorsOccurred are separate members, and no code in this class ties one
        /// to the other.
        /// </summary>
        [DataMember]
        public string ErrorMessage { get; set; }

        [DataMember]
        public bool ErrorsOccurred { get; set; }
        
        /// <summary>
        /// Nullable; null means no option expiry has been set.
        /// </summary>
        [DataMember]
        public DateTime? OptionExpirationDate { get; set; }

        [DataMember]
        public int? OriginalStatus { get; set; }

    }
}
