/*
 * Imports one SmartHOTEL reservation into the booking system. Handle reads the settings and passes
 * them with the message to ImportReservationsAsync. That method skips items marked NOIMPORT or
 * already stored under the same external number. It then looks up units by the room codes in the
 * item, asks the free-accommodation service which are free, and falls back to non-blocked units
 * when a code has none free. A customer is built, the shared reservation controller is filled with
 * dates, travellers and price rows while recalculation is off, and the reservation is calculated,
 * saved and reported back through NotifyReservationRecievedNew. Failure mails are limited per
 * booking id through the cache, and errors are logged rather than rethrown.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Requests;
using Garrofen.Business.Services;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using Garrofen.Shared;
using ServiceStack.Caching;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// Handles an ImportReservationFromSmartHotelRequest message. All reservation state lives in
    /// the injected reservation controller, so each import runs Create and then a fixed series of
    /// changes on it.
    /// </summary>
    public class ImportReservationFromSmartHotelRequestHandler : IHandleAsync<ImportReservationFromSmartHotelRequest>
    {
        private readonly IUnitOfWork _UnitOfWork;
        private readonly ISettingsController _settingsController;
        private readonly ICustomerController _customerController;
        private readonly IAccommodationController _accommodationController;
        private readonly IBookingPeriodController _bookingperiodController;
        private readonly ILog _Logger;
        private readonly ICountryController _countryController;
        private readonly ICostsController _costController;
        private readonly IProvideFreeAccommodation _provideFreeAccommodation;
        /// <summary>
        /// When an item's configuration equals this value, the import returns at once without
        /// touching data.
        /// </summary>
        public const string NOIMPORT = "NOIMPORT";
        private readonly IReserveringBeheerController _reserveringController;
        private readonly ICacheClient _CacheClient;
        private readonly IEmailController _emailController;

        public ImportReservationFromSmartHotelRequestHandler(IUnitOfWork unitOfWork,
            ISettingsController settingsController,
            ICustomerController customerController,
            IAccommodationController accommodationController,
            IBookingPeriodController bookingperiodController,
            IReserveringBeheerController reserveringController, ICountryController countryController, ICostsController costController, IProvideFreeAccommodation provideFreeAccommodation, ICacheClient cacheClient, IEmailController emailController
            )
        {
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
            _emailController = emailController;
            // The logger is named after the runtime type of the handler.
            this._Logger = LogManager.GetLogger(GetType());
        }

        public async Task Handle(ImportReservationFromSmartHotelRequest message)
        {
            // Settings are read once per message. They supply the SmartHOTEL hotel code, agent,
            // URL and encrypted credentials used later.
            await ImportReservationsAsync(message.Reservation, message.Source, _settingsController.GetSettings());
        }

        /// <summary>
        /// Strips every comma and dot before parsing, so "1,234" gives 1234 and "12.5" gives 125.
        /// Any text that still fails to parse gives 0.
        /// </summary>
        int StringToInt(string value)
        {
            string sValue = value.Replace(",", string.Empty).Replace(".", string.Empty);
            int result;
            if (int.TryParse(sValue, out result))
            {
                return result;
            }

            return 0;
        }

        /// <summary>
        /// Treats the last two digits as cents: separators are removed and the result is divided by
        /// 100. For example, "12,50" becomes 1250 and then 12.50, while "12" becomes 0.12. Empty,
        /// whitespace or unparsable input gives 0.
        /// </summary>
        decimal StringToDecimal(string value)
        {
            if (string.IsNullOrWhiteSpace(value))
            {
                return 0;
            }

            string sValue = value.Replace(",", string.Empty).Replace(".", string.Empty);
            decimal result;
            if (decimal.TryParse(sValue, out result))
            {
                return result / 100;
            }

            return 0;
        }

        /// <summary>
        /// Repairs text whose UTF-8 bytes were read as single-byte characters. Each character is
        /// written as one ISO-8859-1 byte, and those bytes are read again as UTF-8. For example,
        /// "Ã©" becomes bytes C3 A9, which decode to "é". ASCII passes unchanged and null stays
        /// null. Characters above U+00FF become '?' during the conversion.
        /// </summary>
        string DecodeUTF8String(string utf8Str)
        {
            if (utf8Str == null)
            {
                return null;
            }

            Encoding iso = Encoding.GetEncoding("ISO-8859-1");
            Encoding utf8 = Encoding.UTF8;
            byte[] utfBytes = utf8.GetBytes(utf8Str);
            byte[] isoBytes = Encoding.Convert(utf8, iso, utfBytes);
            UTF8Encoding enc = new UTF8Encoding();
            return enc.GetString(isoBytes);

        }

        /// <summary>
        /// Matches on the external reservation number only. AsNoTracking keeps the query from
        /// attaching entities, and rows with IsDeleted set are ignored, so a deleted reservation
        /// does not block a new import.
        /// </summary>
        bool DoesReservationExists(ReservationDetails reservering)
        {
            return _UnitOfWork.Reservering.AsNoTracking().Any(r =>
                        r.IsDeleted == null &&
                        r.ExternReserveringnummer == reservering.resnr
            );
        }

        /// <summary>
        /// The booking id is the cache key. The first failure for a booking stores it for 25 hours
        /// and sends one mail, and later calls within that time send nothing. nocode picks the
        /// missing-room-ID text, and otherwise the text asks the user to free space on the planning
        /// board.
        /// </summary>
        void SendMail(string boekingid, bool nocode)
        {
            string sentMail = _CacheClient.Get<string>(boekingid);
            if (string.IsNullOrWhiteSpace(sentMail))
            {
                // The cache entry is written before sending, so a second failure for the same
                // booking sends no mail even if this send throws.
                _CacheClient.Add(boekingid, boekingid, DateTime.Now.AddHours(25));
                var settings = _settingsController.GetSettingsOnline();
                if (nocode)
                {
                    _emailController.SendMail(settings.EmailAdres,
                    "Fout bij importeren boeking SmartHOTEL",
                    $"Beste Garrofen gebruiker,{Environment.NewLine}Er kon een boeking met id {boekingid} vanuit SmartHOTEL niet geplaatst worden omdat er geen room ID is meegegeven. probeer de boeking handmatig te verwerken.{Environment.NewLine}{Environment.NewLine}Met vriendelijke groet,{Environment.NewLine}Garrofen.nl",
                    string.Empty,
                    "info@garrofen.nl",
                    "Garrofen", false);
                    return;

                }
                _emailController.SendMail(settings.EmailAdres,
                    "Fout bij importeren boeking SmartHOTEL",
                    $"Beste Garrofen gebruiker,{Environment.NewLine}Er kon een boeking met id {boekingid} vanuit SmartHOTEL niet geplaatst worden. Probeer ruimte vrij te maken in het planbord zodat de reservering alsnog geplaatst kan worden.{Environment.NewLine}{Environment.NewLine}De boeking is te vinden onder de Downloads met de status 'Fout'. U kunt na het maken van ruimte deze boeking verder verwerken op de juiste accommodatie.{Environment.NewLine}{Environment.NewLine}Met vriendelijke groet,{Environment.NewLine}Garrofen.nl",
                    string.Empty,
                    "info@garrofen.nl",
                    "Garrofen", false);
            }


        }

        /// <summary>
        /// boekingTOR is the message source. It is stored as the reservation source and is used to
        /// match a tour operator by name or channel manager code.
        /// </summary>
        async Task ImportReservationsAsync(ReservationDetails item, string boekingTOR, InstellingBase settings)
        {
			// This call sits outside the try, so an exception here reaches the caller of Handle.
			List<Touroperator> tourOperators = await _customerController.GetTouroperators();
            List<BookedPeriod> bookedPeriods = new List<BookedPeriod>();
            int accCount = 0;
            accCount = 0;
            try
            {
                if (item.configuration == NOIMPORT || DoesReservationExists(item))
                {
                    return; //already imported
                }
                _Logger.Info("Importing reservation " + item.resnr + " SmartHOTEL for " + _settingsController.GetSettingsOnline().EmailAdres);
                // Without a room code nothing is created. One mail is sent, and the receipt is
                // still reported to SmartHOTEL with the decrypted password and API key.
                if (item.code == null)
                {
                    _Logger.Fatal("Geen code meegegeven reservering " + item.resnr + " voor " + _settingsController.GetSettingsOnline().EmailAdres);
                    SendMail(item.resnr, true);
                    SmartHotelClasses.Classes.SmartHotelController.NotifyReservationRecievedNew(settings.SmartHotelHotelCode, settings.SmartHotelAgentSine, Cryptography.Decrypt(settings.SmartHotelPassword), item.UniqueID, settings.SmartHotelUrl, Cryptography.Decrypt(settings.SmartHotelAPIKey));
                    return;
                }
                // code may hold several room codes joined by '|'. For example, "A1|A1|B2" asks for
                // two A1 rooms and one B2. Distinct queries each code once, and every matching
                // unit is collected.
                string[] itemcodes = item.code.Split('|');
                List<Accommodatie> accommodations = new();
                foreach (var itemCode in itemcodes.Distinct())
                {
                    accommodations.AddRange(_accommodationController.GetByCubilisId(itemCode));
                }

                DateTime aankomst = DateTime.Parse(item.arrival).Date;
                // Departure is the arrival date plus duration whole days, so a 7-night stay ends
                // seven days after arrival. A non-numeric duration or unparsable date throws into
                // the outer catch.
                DateTime vertrek = DateTime.Parse(item.arrival).Date.AddDays(int.Parse(item.duration));


                List<int> accIds = accommodations.Select(a => a.ID).ToList();
                List<Accommodatie> accommodationsToBook = new();
                // The service returns the IDs of free units, which are mapped back to the loaded
                // entities.
                List<int> ids = await _provideFreeAccommodation.GetFreeAccommodations(accIds, aankomst, vertrek);
                 foreach(int id in ids)
                 {
                     accommodationsToBook.Add(accommodations.First(a => a.ID == id));
                 }

                // Each code is checked again without Distinct. A code with no free unit triggers
                // the failure mail, and all of its units that are not blocked in the period are
                // added, so the booking can still be placed.
                foreach (var itemCode in itemcodes)
                {
                    if (!accommodationsToBook.Where(a => a.CubilisId == itemCode).Any())
                    {
                        _Logger.Fatal("Geen vrije accommodatie gevonden " + itemCode + " voor " + _settingsController.GetSettingsOnline().EmailAdres);
                        SendMail(item.resnr, false);
                        List<int> nonBlocked = _provideFreeAccommodation.GetAllNonBlocked(accIds, aankomst, vertrek);
                        accommodationsToBook.AddRange(accommodations.Where(a => a.CubilisId == itemCode && nonBlocked.Contains(a.ID)));
                    }
                }
                try
                {
                    // Create starts the reservation that every later Wijzig, Add and Update call
                    // on the controller acts on, so it must come first.
                    _reserveringController.Create();
                    Klant klant = _customerController.CreateCustomer(KlantType.Klant);
                    // A first name of exactly "m" or "v" sets the salutation. The value is still
                    // stored as the first name.
                    if(DecodeUTF8String(item.clientFirstname) == "m")
                    {
                        klant.Aanhef = "Dhr.";
                    }
                    else if(DecodeUTF8String(item.clientFirstname) == "v")
                    {
                        klant.Aanhef = "Mevr.";
                    }
                    klant.Voornaam = DecodeUTF8String(item.clientFirstname);
                    klant.Tussenvoegsel = DecodeUTF8String(item.clientInfix);
                    klant.Achternaam = DecodeUTF8String(item.clientLastname);
                    // Empty parts are skipped, so a null salutation and infix give "first last"
                    // with single spaces.
                    klant.Contactpersoon = string.Join(" ", new string[] { klant.Aanhef, klant.Voornaam, klant.Tussenvoegsel, klant.Achternaam }.Where(s => !string.IsNullOrEmpty(s))); 
                    klant.Adres = DecodeUTF8String(item.clientAddress);
                    klant.Woonplaats = DecodeUTF8String(item.clientCity);
                    klant.TelefoonThuis = DecodeUTF8String(item.clientPhone);
                    // The single phone number from SmartHOTEL fills both the home and mobile
                    // fields.
                    klant.TelefoonMobiel = DecodeUTF8String(item.clientPhone);
                    klant.Email = DecodeUTF8String(item.clientEmail);
                    klant.Postcode = DecodeUTF8String(item.clientZipcode);
                    klant.Bedrijfsnaam = DecodeUTF8String(item.clientCompany);
                    // The country is looked up by its decoded name. When no match is found, Land
                    // keeps the value from CreateCustomer.
                    var land = await _countryController.FetchByName(DecodeUTF8String(item.clientCountry));
                    if (land != null)
                    {
                        klant.Land = land.ID;
                    }
                    // The returned customer replaces the local one, so the reservation and the
                    // travellers below use the saved instance.
                    klant = _customerController.UpdateCustomer(klant);

                    // Calculation is switched off while the reservation is filled, so the changes
                    // below do not trigger repeated recalculation. It is switched back on before
                    // Bereken.
                    _reserveringController.DisableBereken = true;
                    _reserveringController.DisableBerekenRegel = true;
                    _reserveringController.WijzigKlant(klant, true);
                    _reserveringController.Reservering.Status = (int)ReserveringStatus.Gedownload;
                    _reserveringController.WijzigAankomstDatum(aankomst);
                    _reserveringController.WijzigVertrekDatum(vertrek);
                    _reserveringController.WijzigBron(boekingTOR);
                    _reserveringController.WijzigExternReserveringsnummer(item.resnr);
                    _reserveringController.WijzigAantalVolwassen(item.persons, false);
                    _reserveringController.WijzigMemo(item.memo);

                    //meerdere personen
                    if (item.guests != null)
                    {
                        foreach (var guest in item.guests)
                        {

                            // Name parts are joined with single spaces even when one is empty. The
                            // birth date must be exactly yyyy-MM-dd, or ParseExact throws into the
                            // inner catch before anything is saved. Every traveller gets the main
                            // customer's country.
                            _reserveringController.AddReiziger(guest.initials + " " + guest.infix + " " + guest.lastname, DateTime.ParseExact(guest.birthdate, "yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture), string.Empty, string.Empty, string.Empty, string.Empty, string.Empty, klant.Land, string.Empty, string.Empty, null);
                        }
                    }
                    foreach (var price in item.prices)
                    {
                        // Each "Accommodaties" price takes the first remaining unit with its room
                        // code and removes it, so a second price with the same code gets another
                        // unit.
                        if (price.description == "Accommodaties")
                        {
                            Accommodatie accommodation = accommodationsToBook.Where(a => a.CubilisId == price.roomCode).FirstOrDefault();
                            accommodationsToBook.Remove(accommodation);
                            //remove linked accommodations
                            accommodationsToBook.RemoveAll(a => accommodation.LinkedAccommodations.Split(',').Contains(a.ID.ToString()));


                            // Calculation is enabled only around AddAccommodatie so the new row
                            // gets a calculated price, and it is then disabled again for the
                            // remaining rows.
                            _reserveringController.DisableBereken = false;
                            int rowNumber = _reserveringController.AddAccommodatie(accommodation.ID, false, null, null, false);
                            _reserveringController.DisableBereken = true;
                            if (!string.IsNullOrWhiteSpace(price.pricePer))
                            {
                                // When a unit price is supplied, the row quantity and price are
                                // overwritten in cents form and the row is locked, so the later
                                // Bereken keeps SmartHOTEL's amounts. For example, "45,00" becomes
                                // 45.00.
                                _reserveringController.WijzigAantal(rowNumber, StringToDecimal(price.amount.ToString()));
                                _reserveringController.WijzigEenheidPrijs(rowNumber, StringToDecimal(price.pricePer.ToString()));
                                _reserveringController.LockRow(rowNumber, true);

                            }
                            accCount++;
                           
                        }
                        else
                        {                            
                            // Other prices become a text row that is switched to the accommodation
                            // kind, with the amount shown in brackets after the description, such
                            // as "description (2)".
                            int rowNumber = _reserveringController.AddReserveringRegel(RegelSoort.Tekst);
                            _reserveringController.WijzigRegelSoort(rowNumber, RegelSoort.Accommodatie);
                            _reserveringController.WijzigOmschrijving(rowNumber, price.description + string.Format(" ({0})", price.amount));
                        }



                    }       


                    // Notifications stay off through calculation and saving. The finally block
                    // switches them back on whether or not the save succeeds.
                    _reserveringController.DisableNotify = true;

                    _reserveringController.DisableBereken = false;
                    _reserveringController.DisableBerekenRegel = false;
                    // Matching ignores case and accepts either the operator name or its channel
                    // manager code. With no match, the tour operator is left unchanged.
                    Touroperator tourOperator = tourOperators.Where(t => t.Naam.ToLower() == boekingTOR.ToLower() || t.ChannelManagerCode.ToLower() == boekingTOR.ToLower()).FirstOrDefault();
                    if (tourOperator != null)
                    {
                        _reserveringController.WijzigTouroperator(tourOperator);
                    }

                    // Totals are calculated before the payment dates that depend on them.
                    _reserveringController.Bereken();
                    _reserveringController.BerekenBetaaldatums();

                    // The status is set to Gedownload again after calculation, so the saved
                    // reservation is always downloaded.
                    _reserveringController.Reservering.Status = (int)ReserveringStatus.Gedownload;
                    // The reservation is saved with a conflict check.
                    _reserveringController.Update(UpdateCheckAction.Conflicts, false, true);
                    var settingsOnline = _settingsController.GetSettingsOnline();
                    // The confirmation mail is optional and depends on the online setting.
                    if (settingsOnline.SendMailAfterChannelBooking)
                    {
                        _emailController.SendMail(settingsOnline.EmailAdres,
                        "Import boeking SmartHOTEL",
                        $"Beste Garrofen gebruiker,{Environment.NewLine}Er is een nieuwe boeking van SmartHOTEL met id {item.resnr}.{Environment.NewLine}{Environment.NewLine}Met vriendelijke groet,{Environment.NewLine}Garrofen.nl",
                        string.Empty,
                        "info@garrofen.nl",
                        "Garrofen", false);
                    }

                    // The receipt is reported only after a successful save. A failure in the inner
                    // catch returns without reporting it.
                    SmartHotelClasses.Classes.SmartHotelController.NotifyReservationRecievedNew(settings.SmartHotelHotelCode, settings.SmartHotelAgentSine, Cryptography.Decrypt(settings.SmartHotelPassword), item.UniqueID, settings.SmartHotelUrl, Cryptography.Decrypt(settings.SmartHotelAPIKey));
                    return;
                }
                catch (Exception exc)
                {
                    // Any failure while building or saving is logged, and the method returns
                    // without rethrowing.
                    _Logger.Fatal("Fout bij opslaan reservering van TOR: " + exc.ToString(), exc);
                    return;
                }
                finally
                {
                    _reserveringController.DisableNotify = false;
                }
            }
            catch (Exception exc)

            {

                // The outer catch covers the lookups and parsing before the inner try. It logs the
                // failure so Handle completes normally.
                _Logger.Fatal("ImportReservationFromTorRequestHandler Failed", exc);
                _Logger.Info("ImportReservationFromTorRequestHandler failed with ", item);
            }

        }
    }
}
