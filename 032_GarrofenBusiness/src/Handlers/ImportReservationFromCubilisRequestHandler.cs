/*
 * Imports one booking received from the Cubilis channel into the reservation system, or
 * acknowledges it without importing when it is already stored. Handle passes the booking and its
 * source to ImportReservationAsync. That method resolves the pipe-separated room codes to
 * accommodations and prefers free ones, falling back to non-blocked ones after a failure mail. It
 * then builds a customer and fills the shared reservation controller with travellers,
 * accommodation lines and cost lines. Calculation stays switched off while lines are written and
 * is switched on again for the final Bereken and Update. SendMail uses the cache client so that
 * failure mails for the same booking id are not repeated while the cache entry lives.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Requests;
using Garrofen.Business.Services;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using ServiceStack;
using ServiceStack.Caching;
using ServiceStack.Logging;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using System.Threading.Tasks;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// Asynchronous handler for ImportReservationFromCubilisRequest. One booking is imported per
    /// Handle call, using the single injected reservation controller as the working reservation.
    /// </summary>
    public class ImportReservationFromCubilisRequestHandler :
        IHandleAsync<ImportReservationFromCubilisRequest>
    {
        #region Private Fields

        private readonly IUnitOfWork _UnitOfWork;
        private readonly ILog _Logger;
        private readonly ISettingsController _settingsController;
        private readonly ICustomerController _customerController;
        private readonly IAccommodationController _accommodationController;
        private readonly IBookingPeriodController _bookingperiodController;
        private readonly ICountryController _countryController;
        private readonly ICostsController _costController;
        private readonly IProvideFreeAccommodation _provideFreeAccommodation;
        private readonly IEmailController _emailController;
        private readonly ICacheClient _CacheClient;
        public const string NOIMPORT = "NOIMPORT";

        /// <summary>
        /// Global ReserveringsController used to create the reservation
        /// </summary>
        private readonly IReserveringBeheerController _reserveringController;

        #endregion Private Fields

        #region Public Constructors

        public ImportReservationFromCubilisRequestHandler(
            IUnitOfWork unitOfWork,
            ISettingsController settingsController,
            ICustomerController customerController,
            IAccommodationController accommodationController,
            IBookingPeriodController bookingperiodController,
            IReserveringBeheerController reserveringController,
            ICountryController countryController,
            ICostsController costController,
            IProvideFreeAccommodation provideFreeAccommodation,
            ICacheClient cacheClient,
            IEmailController emailController)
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
            // The logger is created for the runtime type, so log entries carry this handler's
            // name.
            _Logger = LogManager.GetLogger(GetType());
        }

        #endregion Public Constructors

        #region Public Methods

        /// <summary>
        /// Main method of the Handler
        /// </summary>
        public Task Handle(ImportReservationFromCubilisRequest message)
        {
            // The task from ImportReservationAsync is returned directly. Exceptions thrown before
            // its try block, while tour operators and settings are loaded, reach the caller of
            // Handle.
            return ImportReservationAsync(message.Reservation, message.Source);
        }

        #endregion Public Methods

        #region Private Methods

        /// <summary>
        /// Reads amounts by removing all commas and dots and then parsing the remaining digits with
        /// the current culture. If the input had no separator, the parsed value is returned as is
        /// ("7" gives 7). Otherwise the value is divided by 100, which assumes two decimals
        /// ("12,50" becomes "1250" and then 12.50). Empty, whitespace-only or unparsable input
        /// gives zero.
        /// </summary>
        private decimal StringToDecimal(string value)
        {
            if (string.IsNullOrWhiteSpace(value))
            {
                return decimal.Zero;
            }

            string normalValue = value.Replace(",", string.Empty).Replace(".", string.Empty);

            if (decimal.TryParse(normalValue, out decimal result))
            {
                if (normalValue == value)
                {
                    return result;
                }

                return result / 100;
            }

            return decimal.Zero;
        }

        /// <summary>
        /// Encodes the string as UTF-8 bytes, converts those bytes from UTF-8 to ISO-8859-1, and
        /// decodes the result as UTF-8 again. Text whose UTF-8 bytes were earlier read as Latin-1
        /// characters gets its intended characters back this way. Plain ASCII passes through
        /// unchanged, and null returns null.
        /// </summary>
        private string DecodeUTF8String(string utf8Str)
        {
            if (utf8Str == null) return null;
            var enc1 = System.Text.Encoding.GetEncoding("ISO-8859-1");
            var enc2 = System.Text.Encoding.UTF8;
            var byteArrayStr = enc2.GetBytes(utf8Str);
            var convertedByteArray = System.Text.Encoding.Convert(enc2, enc1, byteArrayStr);
            var enc = new System.Text.UTF8Encoding();
            var convertedStr = enc.GetString(convertedByteArray);
            return convertedStr;
        }

        /// <summary>
        /// Decides whether the booking is already stored, counting only rows whose IsDeleted is
        /// null. For one fixed settings e-mail address, compared in lower case, a row also counts
        /// as a match when its Memo contains the booking number and its arrival and departure dates
        /// equal the booking's dates. Departure is computed as arrival plus duration in days. Parse
        /// errors here throw into the outer catch of ImportReservationAsync.
        /// </summary>
        private bool DoesReservationExists(ReservationDetails reservering, InstellingenOnline instellingenOnline)
        {
            if (instellingenOnline.EmailAdres?.ToLower() == "booking@holidaypartner.example")
            {
                var aankomst = DateTime.Parse(reservering.arrival).Date;
                var vertrek = DateTime.Parse(reservering.arrival).Date.AddDays(Int32.Parse(reservering.duration));
                return _UnitOfWork.Reservering.AsNoTracking().Any(r => r.IsDeleted == null && r.ExternReserveringnummer == reservering.resnr) ||
                    _UnitOfWork.Reservering.AsNoTracking().Any(r => r.IsDeleted == null && r.Memo.Contains(reservering.resnr)
                        && DbFunctions.TruncateTime(r.Aankomstdatum) == aankomst
                        && DbFunctions.TruncateTime(r.Vertrekdatum) == vertrek);
            }
            return _UnitOfWork.Reservering.AsNoTracking().Any(r => r.IsDeleted == null && r.ExternReserveringnummer == reservering.resnr);
        }

        /// <summary>
        /// boekingTOR is the request's source. It is written to the reservation as its source and
        /// is also used to find the tour operator.
        /// </summary>
        private async Task ImportReservationAsync(ReservationDetails item, string boekingTOR)
        {
            var tourOperators = await _customerController.GetTouroperators();
            var settingsOnline = await _settingsController.GetSettingsOnlineAsync();
            var settings = await _settingsController.GetSettingsAsync();
            var nonBlockedAccommodations = new List<Garrofen.Dto.BookedPeriod>();

            // accCount counts the accommodation price lines handled so far and chooses which item
            // code the next price line uses.
            int accCount = 0;
            accCount = 0;
            _Logger.Info($"Importing reservation {item.resnr} Cubilis for {settingsOnline.EmailAdres}");
            try
            {
                if (!DoesReservationExists(item, settingsOnline))
                {
                    // Codes are kept with duplicates, so "A|A|B" asks for two A units and one B.
                    // The lookup uses Distinct so each code is fetched only once.
                    var itemcodes = item.code.Split('|');
                    var accommodations = new List<Accommodatie>();
                    foreach (var code in itemcodes.Distinct())
                    {
                        accommodations.AddRange(_accommodationController.GetByCubilisId(code));
                    }
                    var aankomst = DateTime.Parse(item.arrival).Date;
                    var vertrek = DateTime.Parse(item.arrival).Date.AddDays(Int32.Parse(item.duration));
                    var accIds = accommodations.Select(a => a.ID).ToList();
                    var accommodationsToBook = new List<Accommodatie>();
                    // Only free accommodation ids are kept. First throws if a returned id is not
                    // among the fetched accommodations, and that exception is handled by the outer
                    // catch.
                    foreach (var id in await _provideFreeAccommodation.GetFreeAccommodations(accIds, aankomst, vertrek))
                    {
                        accommodationsToBook.Add(accommodations.First(a => a.ID == id));
                    }
                    // This check looks at whether a code is present at all, so "A|A" with one free
                    // A does not trigger the fallback. For a code with nothing free, a failure
                    // mail is sent first. Then that code's accommodations that are not blocked are
                    // added, and the import continues on them.
                    foreach (var itemCode in itemcodes)
                    {
                        if (!accommodationsToBook.Where(a => a.CubilisId == itemCode).Any())
                        {
                            _Logger.Fatal($"Geen vrije accommodatie gevonden {itemCode} voor {settingsOnline.EmailAdres}");
                            SendMail(item.resnr, false, settingsOnline);
                            var nonBlocked = _provideFreeAccommodation.GetAllNonBlocked(accIds, aankomst, vertrek);
                            accommodationsToBook.AddRange(accommodations.Where(a => a.CubilisId == itemCode && nonBlocked.Contains(a.ID)));
                        }
                    }

                    try
                    {
                        // Starts a new reservation in the controller. The Wijzig, Add and Update
                        // calls below all act on this same instance.
                        _reserveringController.Create();
                        var klant = _customerController.CreateCustomer(KlantType.Klant);
                        // The title is set only for "m" or "v". Any other gender value leaves
                        // whatever CreateCustomer set.
                        if (DecodeUTF8String(item.clientGender) == "m")
                        {
                            klant.Aanhef = "Dhr.";
                        }
                        else if (DecodeUTF8String(item.clientGender) == "v")
                        {
                            klant.Aanhef = "Mevr.";
                        }
                        klant.Voornaam = DecodeUTF8String(item.clientFirstname);
                        klant.Tussenvoegsel = DecodeUTF8String(item.clientInfix);
                        klant.Achternaam = DecodeUTF8String(item.clientLastname);
                        // Joins only the non-empty parts with single spaces, so "Dhr.", "X", null
                        // and "Y" give "Dhr. X Y".
                        klant.Contactpersoon = String.Join(" ", new[] { klant.Aanhef, klant.Voornaam, klant.Tussenvoegsel, klant.Achternaam }.Where(s => !String.IsNullOrEmpty(s)));
                        klant.Adres = DecodeUTF8String(item.clientAddress);
                        klant.Woonplaats = DecodeUTF8String(item.clientCity);
                        klant.TelefoonThuis = DecodeUTF8String(item.clientPhone);
                        klant.TelefoonMobiel = DecodeUTF8String(item.clientPhone);
                        klant.Email = DecodeUTF8String(item.clientEmail);
                        klant.Postcode = DecodeUTF8String(item.clientZipcode);
                        klant.Bedrijfsnaam = DecodeUTF8String(item.clientCompany);
                        // The country is matched by its decoded name. When nothing matches, Land
                        // keeps its value from CreateCustomer.
                        var fetchedCountry = await _countryController.FetchByName(DecodeUTF8String(item.clientCountry));
                        if (fetchedCountry != null)
                        {
                            klant.Land = fetchedCountry.ID;
                        }
                        // The customer returned by UpdateCustomer replaces the local one, and that
                        // returned customer is attached to the reservation.
                        klant = _customerController.UpdateCustomer(klant);
                        _reserveringController.WijzigKlant(klant, true);
                        _reserveringController.WijzigAankomstDatum(aankomst);
                        _reserveringController.WijzigVertrekDatum(vertrek);
                        _reserveringController.WijzigBron(boekingTOR);
                        _reserveringController.WijzigExternReserveringsnummer(item.resnr);
                        _reserveringController.WijzigAantalVolwassen(item.persons);

                        if (item.guests != null)
                        {
                            foreach (var guest in item.guests)
                            {
                                // The name is built with fixed spaces, so an empty infix leaves
                                // two spaces between parts. The birth date must be exactly
                                // yyyy-MM-dd, otherwise ParseExact throws into the catch that
                                // saves with status 5. Every traveller gets the customer's
                                // country.
                                _reserveringController.AddReiziger(guest.initials + " " + guest.infix + " " + guest.lastname, DateTime.ParseExact(guest.birthdate, "yyyy-MM-dd", CultureInfo.InvariantCulture), String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, klant.Land, String.Empty, String.Empty);
                            }
                        }

                        // Calculation stays off while price lines are written. It is switched on
                        // only around AddAccommodatie and switched off again before the imported
                        // amount and unit price are set.
                        _reserveringController.DisableBereken = true;
                        foreach (var price in item.prices)
                        {
                            // Math.Min keeps the index inside the code list. With codes "A|B" and
                            // three accommodation lines, the third line uses B again. Cost lines
                            // use the code of the next accommodation line, because accCount only
                            // grows on accommodation lines.
                            var code = itemcodes[Math.Min(accCount, itemcodes.Length - 1)];
                            _Logger.Info("ImportReservationCubilis with code", code);
                            // Every price line, cost lines included, takes the first remaining
                            // accommodation for its code and removes it from the list.
                            var result = accommodationsToBook.Where(a => a.CubilisId == code).FirstOrDefault();
                            _Logger.Info("ImportReservationCubilis with accommodationsToBook", code);
                            Accommodatie accommodation = null;
                            if (result != null)
                            {
                                _Logger.Info("ImportReservationCubilis with acc", code);
                                accommodation = result;
                                accommodationsToBook.Remove(accommodation);
                                // LinkedAccommodations is read as a comma-separated list of ids. A
                                // value of "12,15" drops accommodations 12 and 15 from the
                                // candidates, so they cannot be booked on a later line.
                                accommodationsToBook.RemoveAll(a => accommodation.LinkedAccommodations.Split(',').Contains(a.ID.ToString()));
                            }
                            // Only the exact description "Accommodaties" creates an accommodation
                            // line. Every other description becomes a cost line.
                            if (price.description == "Accommodaties")
                            {
                                _Logger.Info("ImportReservationCubilis with accommodation", accommodation);
                                _reserveringController.DisableBereken = false;
                                var rid = _reserveringController.AddAccommodatie(accommodation.ID, false, null, null, false);
                                _reserveringController.DisableBereken = true;
                                // Amount and unit price are converted through their string form,
                                // so StringToDecimal's separator rule applies to them.
                                _reserveringController.WijzigAantal(rid, StringToDecimal(price.amount.ToString()));
                                _reserveringController.WijzigEenheidPrijs(rid, StringToDecimal(price.pricePer.ToString()));
                                _Logger.Info("ImportReservationCubilis with regel", rid);
                                // When the line's own dates differ from the booking's dates, the
                                // cost period is narrowed to them. The times are taken from the
                                // reservation's arrival and departure hour and minute, with
                                // seconds set to zero.
                                if (price.arrival != null && price.departure != null && (price.arrival.Value.Date != aankomst.Date || price.departure.Value.Date != vertrek.Date))
                                {
                                    _reserveringController.WijzigKostenVanaf(rid, new DateTime(price.arrival.Value.Year, price.arrival.Value.Month, price.arrival.Value.Day, _reserveringController.Reservering.Aankomstdatum.Hour, _reserveringController.Reservering.Aankomstdatum.Minute, 0));
                                    _reserveringController.WijzigKostenTotEnMet(rid, new DateTime(price.departure.Value.Year, price.departure.Value.Month, price.departure.Value.Day, _reserveringController.Reservering.Vertrekdatum.Hour, _reserveringController.Reservering.Vertrekdatum.Minute, 0));
                                }
                                _reserveringController.LockRow(rid, true);
                                accCount += 1;
                            }
                            else
                            {
                                // Any exception from the cost-code lookup is swallowed. The line
                                // still gets the description, amount and unit price from the
                                // booking.
                                var rid = _reserveringController.AddReserveringRegel(RegelSoort.Kosten);
                                try
                                {
                                    var costValue = _costController.GetByCodeOrDescription(price.description, accommodation.ID);
                                    if (costValue != null)
                                    {
                                        _reserveringController.WijzigCode(rid, costValue);
                                    }
                                }
                                catch { }
                                _reserveringController.WijzigOmschrijving(rid, price.description);
                                _reserveringController.WijzigAantal(rid, StringToDecimal(price.amount.ToString()));
                                _reserveringController.WijzigEenheidPrijs(rid, StringToDecimal(price.pricePer.ToString()));
                            }
                        }
                        // The tour operator is matched case-insensitively on either its name or
                        // its channel manager code. When nothing matches, the tour operator is
                        // left unchanged.
                        var tourOperator = tourOperators.Where(t => t.Naam.ToLower() == boekingTOR.ToLower() || t.ChannelManagerCode.ToLower() == boekingTOR.ToLower())
                            .FirstOrDefault();

                        if (tourOperator != null)
                        {
                            _reserveringController.WijzigTouroperator(tourOperator);
                        }
                        // Calculation is switched back on before Bereken. DisableNotify stays on
                        // until the finally block, so it also covers the Update.
                        _reserveringController.DisableBereken = false;
                        _reserveringController.DisableNotify = true;
                        _reserveringController.Bereken();
                        _reserveringController.BerekenBetaaldatums();
                        // A successful import is saved with status 7. The failure path saves with
                        // status 5.
                        _reserveringController.Reservering.Status = 7;
                        _reserveringController.Update(UpdateCheckAction.DoSpecialChecks, false, false, false);
                        // The booking is acknowledged only after the Update succeeded. The notice
                        // mail is sent only when the online settings ask for it.
                        CubilisBeheerController.NotifyRecieved(item.resnr, settings);
                        if (settingsOnline.SendMailAfterChannelBooking)
                        {
                            _emailController.SendMail(settingsOnline.EmailAdres, "Import boeking Cubilis", $"Beste Garrofen gebruiker,{Environment.NewLine}Er is een nieuwe boeking van Cubilis met id {item.resnr}.{Environment.NewLine}{Environment.NewLine}Met vriendelijke groet,{Environment.NewLine}Planner.example", String.Empty, "info@planner.example", "Garrofen", false);
                        }
                        return;
                    }
                    catch (Exception ex)
                    {
                        // Whatever has been built is saved with status 5 and acknowledged. Errors
                        // during this save are swallowed so the original exception still gets
                        // logged. This path sends no failure mail.
                        try
                        {
                            _reserveringController.Reservering.Status = 5;
                            _reserveringController.Update(UpdateCheckAction.DoSpecialChecks, true, false, false);
                            CubilisBeheerController.NotifyRecieved(item.resnr, settings);
                        }
                        catch { }
                        _Logger.Fatal($"Fout bij opslaan reservering van Cubilis: {ex.ToString()}", ex);
                        return;
                    }
                    finally
                    {
                        // Runs on both returns above, so DisableNotify is never left on in the
                        // shared controller.
                        _reserveringController.DisableNotify = false;
                    }
                }
                // Reached only when the booking already exists, because both inner paths return.
                // Existing bookings are still acknowledged.
                CubilisBeheerController.NotifyRecieved(item.resnr, settings);
            }
            catch (Exception ex)
            {
                // Covers failures before the reservation is built, such as parse errors and
                // lookups. It mails the failure but does not acknowledge the booking.
                _Logger.Fatal("ImportReservationFromCubilisRequestHandler Failed", ex);
                _Logger.Info("ImportReservationFromCubilisRequestHandler failed with ", item);
                SendMail(item.resnr, false, settingsOnline);
            }
        }

        /// <summary>
        /// The cache key is the booking id itself. The first call stores it for 25 hours and sends
        /// a mail, and later calls with the same id send nothing while the entry lives. nocode only
        /// chooses which message text is sent.
        /// </summary>
        private void SendMail(string boekingid, bool nocode, InstellingenOnline instellingenOnline)
        {
            string boekingDone = _CacheClient.Get<string>(boekingid);
            if (string.IsNullOrWhiteSpace(boekingDone))
            {
                _CacheClient.Add(boekingid, boekingid, DateTime.Now.AddHours(25));
                var settingsOnline = instellingenOnline;
                if (nocode)
                {
                    _emailController.SendMail(settingsOnline.EmailAdres, "Fout bij importeren boeking Cubilis", $"Beste Garrofen gebruiker,{Environment.NewLine}Er kon een boeking met id {boekingid} vanuit Cubilis niet geplaatst worden omdat er geen room ID is meegegeven. probeer de boeking handmatig te verwerken.{Environment.NewLine}{Environment.NewLine}Met vriendelijke groet,{Environment.NewLine}Planner.example", String.Empty, "info@planner.example", "Garrofen", false);
                }
                else
                {
                    _emailController.SendMail(settingsOnline.EmailAdres, "Fout bij importeren boeking Cubilis", $"Beste Garrofen gebruiker,{Environment.NewLine}Er kon een boeking met id {boekingid} vanuit Cubilis niet geplaatst worden. Probeer ruimte vrij te maken in het planbord zodat de reservering alsnog geplaatst kan worden.{Environment.NewLine}{Environment.NewLine}De boeking is te vinden onder de Downloads met de status 'Fout'. U kunt na het maken van ruimte deze boeking verder verwerken op de juiste accommodatie.{Environment.NewLine}{Environment.NewLine}Met vriendelijke groet,{Environment.NewLine}Planner.example", String.Empty, "info@planner.example", "Garrofen", false);
                }
            }
        }
        #endregion Private Methods
    }
}
