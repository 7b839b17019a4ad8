/*
 * Handles a booking change coming from SmartHOTEL by running the Cubilis modification logic with
 * SmartHOTEL-specific callbacks. Handle builds a ProcessModificationFromCubilisRequestHandler from
 * the dependencies this handler received. It then passes that handler a booking lookup, an import
 * request, a confirmation action and two mail callbacks. Both mail callbacks use the booking id as
 * a cache key, so only one administrator mail per booking id goes out within 25 hours, whether it
 * reports failure or success. StringToDecimal turns amount text into a decimal, and
 * DecodeUTF8String repairs text whose UTF-8 bytes were read as Latin-1.
 */
using System;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Business.Services;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using Garrofen.Data.Models;
using Garrofen.Business.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using System.Net.Mail;
using Garrofen.Gateways.Interfaces.SendGrid;
using ServiceStack.Caching;
using System.Text;
using Unity;

namespace Garrofen.Business.Handlers
{
    public partial class ProcessModificationFromSmartHotelRequestHandler : IHandleAsync<ProcessModificationFromSmartHotelRequest>
    {
        /// <summary>
        /// Most of these are only handed on to the Cubilis handler in Handle; the settings
        /// controller, cache client and SendGrid gateway are also used directly by the callbacks
        /// below.
        /// </summary>
        private readonly IUnitOfWork _UnitOfWork;
        private readonly ISettingsController _settingsController;
        private readonly ICustomerController _customerController;
        private readonly IAccommodationController _accommodationController;
        private readonly IBookingPeriodController _bookingperiodController;
        private readonly ILog _Logger;
        private readonly ICountryController _countryController;
        private readonly ICostsController _costController;
        private readonly IProvideFreeAccommodation _provideFreeAccommodation;
        public const string NOIMPORT = "NOIMPORT";

        private readonly IReserveringBeheerController _reserveringController;
        private readonly ICacheClient _CacheClient;
        private readonly IUnityContainer _container;
        private readonly ISendGridGateway _sendGridGateway;

        public ProcessModificationFromSmartHotelRequestHandler(IUnitOfWork unitOfWork, ISettingsController settingsController, ICustomerController customerController,
            IAccommodationController accommodationController, IBookingPeriodController bookingperiodController,
            IReserveringBeheerController reserveringController, ICountryController countryController, ICostsController costController, 
            IProvideFreeAccommodation provideFreeAccommodation, ICacheClient cacheClient, IUnityContainer container, ISendGridGateway sendGridGateway)
        {
            _container = container;
            _sendGridGateway = sendGridGateway;
            _costController = costController;
            _countryController = countryController;
            _reserveringController = reserveringController;
            _bookingperiodController = bookingperiodController;
            _accommodationController = accommodationController;
            _customerController = customerController;
            _settingsController = settingsController;
            _UnitOfWork = unitOfWork;
            _provideFreeAccommodation = provideFreeAccommodation;
            _CacheClient = cacheClient;
            _Logger = LogManager.GetLogger(GetType());
        }

        /// <summary>
        /// Applies the change as the Cubilis modification does, with SmartHOTEL's parts: the booking
        /// is found by its external number alone, a change without one is imported as a new
        /// SmartHOTEL booking, receipt is confirmed to SmartHOTEL and the mails name SmartHOTEL.
        /// </summary>
        public Task Handle(ProcessModificationFromSmartHotelRequest message)
        {
            // A new Cubilis handler is built on every call and given this handler's own unit of
            // work and controllers, so both work through the same unit of work instance.
            var cubilis = new ProcessModificationFromCubilisRequestHandler(_UnitOfWork, _settingsController, _customerController, _accommodationController,
                _bookingperiodController, _reserveringController, _countryController, _costController, _provideFreeAccommodation, _CacheClient, _container, _sendGridGateway);
            // The lookup runs synchronously and is wrapped in a completed task. It matches only
            // bookings whose IsDeleted is null by external number, reading without change
            // tracking.
            return cubilis.Modify(message.Reservation, message.Source,
                r => Task.FromResult(_UnitOfWork.Reservering.AsNoTracking().FirstOrDefault(x => x.IsDeleted == null && x.ExternReserveringnummer == r.resnr)),
                new ImportReservationFromSmartHotelRequest { Reservation = message.Reservation, Source = message.Source },
                () =>
                {
                    // Settings are read and the password and API key decrypted each time this
                    // callback runs, not when Handle starts.
                    var settings = _settingsController.GetSettings();
                    SmartHotelClasses.Classes.SmartHotelController.NotifyReservationRecievedNew(settings.SmartHotelHotelCode, settings.SmartHotelAgentSine, Garrofen.Shared.Cryptography.Decrypt(settings.SmartHotelPassword),
                        message.Reservation.UniqueID, settings.SmartHotelUrl, Garrofen.Shared.Cryptography.Decrypt(settings.SmartHotelAPIKey));
                },
                SendMail, SendSuccessMail);
        }

        /// <summary>
        /// Verstuur een mail naar de beheerder dat er een fout optreed.
        /// </summary>
        private void SendMail(string boekingid, string reserveringnummer)
        {
            // The cache acts as a per-booking guard with the booking id as key. SendSuccessMail
            // uses the same key, so whichever mail goes out first suppresses both kinds for that
            // booking for 25 hours.
            var onlineSettings = _CacheClient.Get<string>(boekingid);

            if (string.IsNullOrWhiteSpace(onlineSettings))
            {
                // The marker is stored before the mail is sent, so if sending throws, the marker
                // stays and no further mail for this booking goes out until it expires.
                _CacheClient.Add<string>(boekingid, boekingid, DateTime.Now.AddHours(25));

                // Recipient address and display name come from the online settings.
                var onlinesettings = _settingsController.GetSettingsOnline();
                    
                var mail = new MailMessage();
                mail.From = new MailAddress("info@reservations.example");
                mail.To.Add(new MailAddress(onlinesettings.EmailAdres, onlinesettings.EmailNaam));
                mail.Body = $"Beste Garrofen gebruiker,{Environment.NewLine}Er kon een boeking met SmartHOTEL ID {boekingid}, en reserveringnummer {reserveringnummer} vanuit SmartHOTEL niet aangepast worden. Voer de wijzigingen handmatig door.{Environment.NewLine}{Environment.NewLine}Met vriendelijke groet,{Environment.NewLine}reservations.example";
                mail.Subject = "SmartHOTEL boeking aanpassen";

                _sendGridGateway.SendMail(mail);
            }
        }

        /// <summary>
        /// Verstuur een mail naar de beheerder dat er een gewijzigde boeking is ingelezen.
        /// </summary>
        private void SendSuccessMail(string boekingid, string reserveringnummer)
        {
            // Same guard and same key as SendMail, so a failure mail already sent for this booking
            // id also stops this one.
            var onlineSettings = _CacheClient.Get<string>(boekingid);

            if (string.IsNullOrWhiteSpace(onlineSettings))
            {
                _CacheClient.Add<string>(boekingid, boekingid, DateTime.Now.AddHours(25));

                var onlinesettings = _settingsController.GetSettingsOnline();

                var mail = new MailMessage();
                mail.From = new MailAddress("info@reservations.example");
                mail.To.Add(new MailAddress(onlinesettings.EmailAdres, onlinesettings.EmailNaam));
                mail.Body = $"Beste Garrofen gebruiker,{Environment.NewLine}Er is een boeking met SmartHOTEL ID {boekingid}, en reserveringnummer {reserveringnummer} gewijzigd in Garrofen.{Environment.NewLine}{Environment.NewLine}Met vriendelijke groet,{Environment.NewLine}reservations.example";
                mail.Subject = "SmartHOTEL boeking gewijzigd";

                _sendGridGateway.SendMail(mail);
            }
        }

        /// <summary>
        /// Maakt een decimal van de string
        /// </summary>
        private decimal StringToDecimal(string value)
        {
            // Null, empty or whitespace input gives 0, as does text that still fails to parse
            // after the separators are stripped.
            if (string.IsNullOrWhiteSpace(value))
            {
                return 0;
            }

            decimal result;
            // All commas and dots are removed and the last two digits are taken as cents, so the
            // input must carry exactly two decimals. For example, "1.234,50" becomes "123450" and
            // then 1234.50, and "-3,00" gives -3.
            string stringResult = value.Replace(",", string.Empty).Replace(".", string.Empty);
            if (decimal.TryParse(stringResult, out result))
            {
                return result / 100;
            }

            return 0;
        }
        /// <summary>
        /// Maakt een UTF8 string weer goed.
        /// </summary>
        private string DecodeUTF8String(string utf8Str)
        {
            if (utf8Str == null)
                return null;

            // The text is turned into UTF-8 bytes, converted to ISO-8859-1, and the resulting
            // bytes are read back as UTF-8. This undoes UTF-8 that was earlier read as Latin-1:
            // "Ã©" becomes the bytes C3 A9, which read as UTF-8 give "é". Characters outside
            // ISO-8859-1 are replaced during the conversion.
            var str = System.Text.Encoding.GetEncoding("ISO-8859-1");
            var unicode = System.Text.Encoding.UTF8;

            byte[] encodedBytes = unicode.GetBytes(utf8Str);
            byte[] srcBytes = System.Text.Encoding.Convert(unicode, str, encodedBytes);

            var encoder = new System.Text.UTF8Encoding();
            var message = encoder.GetString(srcBytes);

            return message;
        }
    }
}
