/*
 * Entity holding a second flat set of configuration values, covering outgoing mail, per-language
 * mail templates, booking limits, layout choices, image sizes and portal options, with no logic of
 * its own.
 */
using Garrofen.Data.Interfaces;
using System;
using System.ComponentModel.DataAnnotations.Schema;

namespace Garrofen.Data.Models
{
    public class InstellingenOnline : IBusinessEntity
    {
        public int ID { get; set; }
        public string UrlWebservice { get; set; }
        public string Gebruikersnaam { get; set; }
        public string Wachtwoord { get; set; }
        public int ReserveringStatusNaBoeken { get; set; }
        public bool UseGarrofenSmtp { get; set; }
        public bool Bcc { get; set; }
        public bool InNameOf { get; set; }
        public string EmailAdres { get; set; }
        public string EmailNaam { get; set; }
        public string SmtpServer { get; set; }
        public string SmtpGebruiker { get; set; }
        /// <summary>
        /// Used for outgoing mail when UseGarrofenSmtp is false.
        /// </summary>
        public string SmtpWachtwoord { get; set; }
        public string MailChimpAPIKey { get; set; }
        public string MailChimpAudience { get; set; }
        public DateTime? MailChimpLastSync { get; set; }
        public string MailChimpTransactionalKey { get; set; }
        public int? BabyCountIncluded { get; set; }
        /// <summary>
        /// Ten template fields in two sets of five, one per suffix NL, DE, EN, FR and ES;
        /// supporting another language means adding a property to each set.
        /// </summary>
        public string MailTemplatePasswordNL { get; set; }
        public string MailTemplatePasswordDE { get; set; }
        public string MailTemplatePasswordEN { get; set; }
        public string MailTemplatePasswordFR { get; set; }
        public string MailTemplatePasswordES { get; set; }
        public string MailTemplateValidateNL { get; set; }
        public string MailTemplateValidateDE { get; set; }
        public string MailTemplateValidateEN { get; set; }
        public string MailTemplateValidateFR { get; set; }
        public string MailTemplateValidateES { get; set; }
        public bool BezettingDirectBijwerken { get; set; }
        public bool SendMailAfterBooking { get; set; }
        /// <summary>
        /// Plain ints, so unset values read as 0 rather than null.
        /// </summary>
        public int MaxBookNights { get; set; }
        public int BookNightsBefore { get; set; }
        public int BookHoursBefore { get; set; }
        public bool SendMailAfterChannelBooking { get; set; }
        public bool SyncPricesNightly { get; set; }
        /// <summary>
        /// Nullable ints; null means no choice has been stored for that default or layout.
        /// </summary>
        public int? DefaultRateplan { get; set; }
        public int? CustomerLayoutInvoice { get; set; }
        public int? CustomerLayoutExtraInvoice { get; set; }
        public int? OwnerLayoutEndInvoice { get; set; }
        public int? OwnerLayoutInvoice { get; set; }
        public int? OwnerLayoutExtraInvoice { get; set; }
        public DateTime? MaxCheckinTime { get; set; }
        /// <summary>
        /// Width and height come in pairs for Large, Medium and Small; each of the six is nullable
        /// on its own, so a pair may be only half filled.
        /// </summary>
        public int? BreedteLarge { get; set; }
        public int? HoogteLarge { get; set; }
        public int? BreedteMedium { get; set; }
        public int? HoogteMedium { get; set; }
        public int? BreedteSmall { get; set; }
        public int? HoogteSmall { get; set; }

        public string KlantportaalUrl { get; set; }

        public string GarrofenLayerUrl { get; set; }
        public bool SetMaxstaysNightly { get; set; }
        public bool OmzetEigenarenTonen { get; set; }
        public bool OmzetOverHelePark { get; set; }
        public bool OmzetDagbasis { get; set; }
        public bool ReizigersVertrekAanpassen { get; set; }

        public bool HideBankDetailsInPortal { get; set; }

        public bool CanSetExpectedArrival { get; set; }
        public bool CanSetExpectedDeparture { get; set; }
        public bool CanUploadAttachment { get; set; }
        public bool ShowInvoiceNumber { get; set; }
        /// <summary>
        /// Free string, with no check in this class on its format.
        /// </summary>
        public string CurrencyMyReservation { get; set; }

        public bool SkipReservationCalculation { get; set; }
        /// <summary>
        /// Stored as a string rather than a TimeZoneInfo, so the code that uses it must resolve it
        /// to a zone.
        /// </summary>
        public string TijdZone{ get; set; }

        /// <summary>
        /// Typed by the Weekend type rather than by an int code.
        /// </summary>
        public Weekend Weekend { get; set; }
        public bool CloseDeparturesIfNotArrivalDay { get; set; }
        public bool OnlyUseMinstayForArrivalDay { get; set; }
        public bool SkipInclusiveCostsFromChannel { get; set; }
    }
}
