/*
 * Models one booking with its guest counts, stay dates, status, invoice and payment data, VAT
 * totals and links to customer, lines, payments and travellers. Stored columns are plain
 * auto-properties, while the [NotMapped] members are worked out on each read from those columns or
 * held only in memory. Two payment-date setters consult LockPaydates, so that flag must be clear
 * before either date can change. The constructor gives a new booking empty lists for lines,
 * payments, travellers, price parts and payment statuses, while ChannelReservationLog stays null
 * until set or loaded.
 */
using Garrofen.Data.Interfaces;
using Garrofen.Models;
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;
using System.Linq;

namespace Garrofen.Data.Models
{
    public class Reservering : IBusinessEntity, IDatumtijdLaatstGewijzigd, IIsDeleted
    {
        /// <summary>
        /// Casts the stored Status to ReserveringStatus, and every branch yields the member's name;
        /// the Optie literal is that same text. A number with no enum member comes back as its
        /// digits, so 99 gives "99".
        /// </summary>
        [NotMapped]
        public string StatusText
        {
            get
            {
                switch ((ReserveringStatus)Status)
                {
                    case ReserveringStatus.Optie:
                        return "Optie";
                    case ReserveringStatus.Open:
                    case ReserveringStatus.Bevestigd:
                    case ReserveringStatus.NietBetaald:
                    case ReserveringStatus.NogControleren:
                    case ReserveringStatus.GeannuleerdMetAlles:
                    case ReserveringStatus.Permanent:
                    case ReserveringStatus.PreReservation:
                    case ReserveringStatus.PreReservationCancelled:
                    case ReserveringStatus.PreReservationIgnored:
                    case ReserveringStatus.AcceptedByOwner:
                    case ReserveringStatus.DeclinedByOwner:
                    case ReserveringStatus.ReadyForCheckin:
                    case ReserveringStatus.Checkedin:
                    case ReserveringStatus.Checkedout:
                    case ReserveringStatus.BlockingReservation:
                    case ReserveringStatus.Cancelled:
                        return ((ReserveringStatus)Status).ToString();
                    default:
                        return ((ReserveringStatus)Status).ToString();
                }
            }
        }

        /// <summary>
        /// Headcount of the booking: Volwassen plus Baby, Kind, Senior and Jongeren, each missing
        /// count taken as 0; Huisdier is not added. E.g. Volwassen 2, Kind 1, Jongeren 1, Baby and
        /// Senior null gives 4.
        /// </summary>
        [NotMapped]
        public int AantalPersonen
        {
            get
            {
                return this.Volwassen + this.Baby.GetValueOrDefault() + this.Kind.GetValueOrDefault() + this.Senior.GetValueOrDefault() + this.Jongeren.GetValueOrDefault();
            }
        }
        /// <summary>
        /// Whether the stay counts for the tourist-tax declaration: a confirmed, invoiced or
        /// part-invoiced booking (statuses 1, 2 and 16, the set the CBS guest-night survey
        /// counts).
        /// </summary>
        [NotMapped]
        public bool WarnTouristBelast
        {
            get
            {
                // True for exactly the three named statuses; any other number, including one with
                // no enum member, gives false.
                var status = (ReserveringStatus)Status;
                return status == ReserveringStatus.Bevestiging || status == ReserveringStatus.Factuur || status == ReserveringStatus.DeelFactuur;
            }
        }
        /// <summary>
        /// Holds any object next to the booking in memory only; it is not stored in the database.
        /// </summary>
        [NotMapped]
        public object CustomTag { get; set; }
        /// <summary>
        /// Amount still to pay: TotaalInclusiefBtw less Betaald, each null taken as 0. E.g. 500.00
        /// total and 200.00 paid give 300.00, while 550.00 paid gives -50.00. It is recalculated on
        /// every read, whereas OpenstaandInclusiefSubReserveringen is a stored value that nothing
        /// here updates.
        /// </summary>
        [NotMapped]
        public decimal Openstaand
        {
            get { return this.TotaalInclusiefBtw.GetValueOrDefault() - this.Betaald.GetValueOrDefault(); }
        }
        /// <summary>
        /// The VAT of the booking: total including less total excluding VAT (012's history grids).
        /// </summary>
        [NotMapped]
        public decimal TotaalBtw
        {
            // Null totals count as 0, so 121.00 including and 100.00 excluding give 21.00, but
            // with only the including total set the whole amount counts as VAT.
            get { return this.TotaalInclusiefBtw.GetValueOrDefault() - this.TotaalExclusiefBtw.GetValueOrDefault(); }
        }
        #region Creditcard online
        public string OnlineBetalenIDs { get; set; }
        #endregion
        #region Creditcard
        public string CreditCardAuthorizationKey { get; set; }
        public string CreditCard3DSecureUrl { get; set; }
        public string CreditCardName { get; set; }
        public decimal CreditCardAuthorizedAmountLeft { get; set; }
        public decimal? CreditCardBalance { get; set; }
        public bool CreditCardIsBusinessToBusiness { get; set; }
        #endregion
        /// <summary>
        /// Constructor
        /// </summary>
        public Reservering()
        {
            // Empty lists let code add lines, payments and travellers to a new booking without
            // null checks; ChannelReservationLog is not created here.
            this.Betaling = new List<Betaling>();
            this.ReserveringRegel = new List<ReserveringRegel>();
            this.InformationalReservationLines = new List<InformationalReservationLine>();
            this.ReserveringReiziger = new List<ReserveringReiziger>();
            this.UsedPricePart = new List<UsedPricePart>();
            this.PaymentStatusses = new List<ReserveringPaymentStatus>();
        }
        /// <summary>
        /// Database Index Field
        /// </summary>
        public int? ParkID { get; set; }
        public string ExternID { get; set; }
        /// <summary>
        /// [Timestamp] marks the row version Entity Framework compares on update, so saving a
        /// booking that changed in the database since it was read fails with a concurrency
        /// exception instead of overwriting.
        /// </summary>
        [Timestamp]
        public Byte[] TimeStamp { get; set; }
        public Int32 ID { get; set; }
        public int KlantID { get; set; }

        /// <summary>
        /// Volwassen is required, while the other age groups are nullable and read as 0 by
        /// AantalPersonen.
        /// </summary>
        public int Volwassen { get; set; }
        public Int32? Jongeren { get; set; }
        public DateTime Aankomstdatum { get; set; }
        public DateTime Vertrekdatum { get; set; }
        public Int32? Reserveringnummer { get; set; }
        public Int32? Factuurnummer { get; set; }
        /// <summary>
        /// Backing field for a prefixed invoice number; when empty or whitespace the getter falls
        /// back to Factuurnummer.
        /// </summary>
        string invoicenumberWithPrefix;
        /// <summary>
        /// With the field unset and Factuurnummer 1234 this returns "1234", and with Factuurnummer
        /// null as well it returns an empty string, since a null int? formats as "". A stored text
        /// such as "F-1234" takes precedence over the number.
        /// </summary>
        public string InvoicenumberWithPrefix
        {
            get
            {
                if (!string.IsNullOrWhiteSpace(invoicenumberWithPrefix)) return invoicenumberWithPrefix;
                return Factuurnummer.ToString();
            }
            set
            {
                invoicenumberWithPrefix = value;
            }
        }
        public DateTime? Vervaldatum { get; set; }

        public DateTime? Datum { get; set; }
        public String Memo { get; set; }
        public String CatCodes { get; set; }
        public DateTime? CatLastSend { get; set; }
        /// <summary>
        /// Stored as a plain number; StatusText and WarnTouristBelast cast it to ReserveringStatus.
        /// </summary>
        public Int32 Status { get; set; }
        public DateTime? CheckinTijd { get; set; }
        public DateTime? CheckoutTijd { get; set; }
        public DateTime? ExpectedCheckinTijd { get; set; }
        public DateTime? ExpectedCheckoutTijd { get; set; }
        public DateTime? ApprovedByOwnerAt { get; set; }
        public DateTime? DeclinedByOwnerAt { get; set; }
        public string DeclinedReason { get; set; }
        public Int32? Referredby { get; set; }
        public DateTime? DatumtijdLaatstGewijzigd { get; set; }
        public DateTime? LastExportBookkeeping { get; set; }
        public Int32? JournaalpostId { get; set; }
        public DateTime? Bevestigingdatum { get; set; }
        public DateTime? Factuurdatum { get; set; }
        public DateTime? Annuleringdatum { get; set; }

        /// <summary>
        /// VAT totals per band; TotaalBtw and Openstaand read TotaalInclusiefBtw and
        /// TotaalExclusiefBtw with null as 0.
        /// </summary>
        public decimal? TotaalInclusiefBtw { get; set; }
        public decimal? TotaalExclusiefBtw { get; set; }
        public decimal? TotaalBtwLaag { get; set; }
        public decimal? TotaalBtwHoog { get; set; }
        public decimal? TotaalbtwOverig { get; set; }
        public decimal? TotaalBtwNul { get; set; }
        public DateTime? OptieVervaldatum { get; set; }
        private DateTime? aanbetalingsdatum;

        public DateTime? Aanbetalingsdatum
        {
            get
            {
                return aanbetalingsdatum;
            }
            set
            {
                // An assignment is dropped without notice when the value is unchanged or
                // LockPaydates is true, so a locked booking keeps its deposit date; clear
                // LockPaydates before changing it.
                if (aanbetalingsdatum == value || this.LockPaydates) return;
                aanbetalingsdatum = value;
            }
        }
        private DateTime? betaaldatum;

        public DateTime? Betaaldatum
        {
            get
            {
                return betaaldatum;
            }
            set
            {
                // Same guard as Aanbetalingsdatum: while LockPaydates is true the payment date
                // cannot be changed through this setter.
                if (betaaldatum == value || this.LockPaydates) return;
                betaaldatum = value;
            }
        }
        public Guid? GUID { get; set; }

        public string Tag { get; set; }
        public string CancellationReason { get; set; }
        public Int32? BronReserveringID { get; set; }
        public bool Geblokkeerd { get; set; }
        /// <summary>
        /// Read by the Aanbetalingsdatum and Betaaldatum setters, so when a booking is filled
        /// property by property the dates must be assigned before this is set to true, or they stay
        /// at their old value.
        /// </summary>
        public bool LockPaydates { get; set; }
        public Int32? BronAccommodatieID { get; set; }
        public Decimal? ProvisiePercentage { get; set; }
        public Decimal? ProvisieBedrag { get; set; }
        public Int32? VerwerktInEindafrekening { get; set; }
        /// <summary>
        /// Stored paid amount; Openstaand subtracts it from TotaalInclusiefBtw.
        /// </summary>
        public Decimal? Betaald { get; set; }
        public Decimal? OpenstaandInclusiefSubReserveringen { get; set; }
        public String GevondenVia { get; set; }
        public String EigenKenmerk { get; set; }
        public Int32? Vlag { get; set; }
        public Int32? Kleur { get; set; }
        public DateTime? IsDeleted { get; set; }
        public Boolean ProvisieIsBerekendExclusief { get; set; }
        public String OnlineBetalenID { get; set; }
        public Decimal? OnlineBetalenBedrag { get; set; }
        public Int32? OnlineBetaaldType { get; set; }
        public Decimal? Aanbetalingbedrag { get; set; }
        public Decimal? PayOnArrival { get; set; }
        public bool Ingechecked { get; set; }
        public bool FactuurNaar { get; set; }
        public Int32? FactuurKlantID { get; set; }
        public Int32? Baby { get; set; }
        public Int32? Kind { get; set; }
        public Int32? Senior { get; set; }
        public Int32? Huisdier { get; set; }
        public String Vrijveld1 { get; set; }
        public String Vrijveld2 { get; set; }
        public String Vrijveld3 { get; set; }
        public String Vrijveld4 { get; set; }
        public String Vrijveld5 { get; set; }
        public String MemoIntern { get; set; }
        public Int32? TouroperatorID { get; set; }
        public Int32? VerzamelFactuurID { get; set; }
        public Int32? ReserveringNummerId { get; set; }
        public Int32? FactuurNummerId { get; set; }
        public Decimal? TouroperatorProvisiePercentage { get; set; }
        public Decimal? TouroperatorProvisieBedrag { get; set; }
        public String HcontrolPin { get; set; }
        public Boolean HcontrolUpdate { get; set; }
        public String NoodNaam { get; set; }
        public String NoodTelefoonnummer { get; set; }
        public bool CashRegisterSplitTicketsPerTraveler { get; set; }
        public bool CashRegisterTicketsToNewInvoice { get; set; }
        public Int32? ArrangementID { get; set; }
        public String ExcludedTasks { get; set; } // string of comma seperated ids
        public String ExternalBookkeepingId { get; set; }

        public string HouseKeepingText { get; set; }
        public string HousekeepingText2 { get; set; }
        public string HousekeepingText3 { get; set; }
        public string HousekeepingText4 { get; set; }
        public string HousekeepingText5 { get; set; }
        public decimal HouseKeeping1 { get; set; }
        public decimal HouseKeeping2 { get; set; }
        public decimal HouseKeeping3 { get; set; }
        public decimal HouseKeeping4 { get; set; }
        public decimal HouseKeeping5 { get; set; }

        public string Contactpersoon { get; set; }
        public string Adres { get; set; }
        public string Postcode { get; set; }
        public string Woonplaats { get; set; }
        /// <summary>
        /// Country number of the contact address, kept as a plain int with no matching navigation
        /// property on this class.
        /// </summary>
        public int? Land { get; set; }
        public string TelefoonThuis { get; set; }
        public string TelefoonMobiel { get; set; }
        public string Email { get; set; }
        public string IBAN { get; set; }

        /// <summary>
        /// Parses ExcludedTasks on each read into a fresh list, so adding to the result does not
        /// change ExcludedTasks. E.g. "3,7,12" gives [3, 7, 12], and null or empty gives an empty
        /// list. Each piece goes through int.Parse, so an empty entry as in "3,,7" or a non-number
        /// throws FormatException.
        /// </summary>
        [NotMapped]
        public List<int> ExcludedTasksList
        {
            get
            {
                if (!String.IsNullOrEmpty(ExcludedTasks))
                {
                    return Array.ConvertAll(ExcludedTasks.Split(new char[] { ',' }), new Converter<string, int>((a) => (int.Parse(a)))).ToList();
                }
                else
                {
                    return new List<int>();
                }
            }
        }
        public String Bron { get; set; }
        public String ExternReserveringnummer { get; set; }
        public Guid OnlineCheckinId { get; set; }
        public String KeyplanId { get; set; }
        public int VeltetroMeldescheinnummer { get; set; }
        public String VeltetroGuid { get; set; }
        public int? VerrekendInEindafrekening { get; set; }

        #region Backup info
        /// <summary>
        /// Navigation properties are virtual so Entity Framework can load them lazily through
        /// proxies where that is switched on.
        /// </summary>
        public virtual Touroperator Touroperator { get; set; }
        public virtual IList<Betaling> Betaling { get; set; }
        public virtual Klant Klant { get; set; }
        public virtual Klant FactuurKlant { get; set; }
        public virtual List<ReserveringRegel> ReserveringRegel { get; set; }
        public virtual List<InformationalReservationLine> InformationalReservationLines { get; set; }
        public virtual List<ReserveringPaymentStatus> PaymentStatusses { get; set; }
        public virtual IList<ReserveringReiziger> ReserveringReiziger { get; set; }
        public virtual ReserveringNummer ReserveringNummerRecord { get; set; }
        public virtual FactuurNummer FactuurNummerRecord { get; set; }
        public virtual IList<UsedPricePart> UsedPricePart { get; set; }
        /// <summary>
        /// Not created in the constructor, so it is null on a new booking until assigned or loaded.
        /// </summary>
        public virtual IList<ChannelReservationLog> ChannelReservationLog { get; set; }
        #endregion

        /// <summary>
        /// Held in memory only and not saved with the row.
        /// </summary>
        [NotMapped]
        public int? LanguageId { get; set; }
    }
}
