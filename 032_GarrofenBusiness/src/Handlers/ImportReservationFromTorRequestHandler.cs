/*
 * Imports one reservation from a tour operator feed into the reservation system, unless a
 * non-deleted reservation with the same external number already exists. Handle picks the
 * accommodations that match the feed's code and creates and saves a customer. It then fills the
 * injected reservation controller step by step: dates, guests, accommodation rows priced from the
 * feed, and extra cost rows whose quantities come from multiplier flags. Automatic calculation
 * stays off while rows are added and is switched back on for one final recalculation before
 * saving. ParseMultipliers, GetAmount and StringToDecimal turn the feed's text fields into the
 * flags and numbers that both price loops use.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Requests;
using Garrofen.Business.Services;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// Handles an ImportReservationFromTorRequest by building a reservation through the reservation
    /// controller, which holds the reservation being built between calls.
    /// </summary>
    public class ImportReservationFromTorRequestHandler : IHandleAsync<ImportReservationFromTorRequest>
    {
        private readonly IUnitOfWork _UnitOfWork;
        private readonly IAccommodationController _accommodationController;
        private readonly IBookingPeriodController _bookingperiodController;
        /// <summary>
        /// Holds the reservation under construction, so every Wijzig, Add and Lock call in Handle
        /// acts on the one created by Create().
        /// </summary>
        private readonly IReserveringBeheerController _reserveringController;
        private readonly ICustomerController _customerController;
        private readonly ILog _Logger;
        private readonly ICountryController _countryController;
        private readonly ICostsController _costController;
        private readonly IProvideFreeAccommodation _provideFreeAccommodation;
        private readonly ISettingsController _settingsController;

        public ImportReservationFromTorRequestHandler(IUnitOfWork unitOfWork, IAccommodationController accommodationController, 
            IBookingPeriodController bookingperiodController, IReserveringBeheerController reserveringController, ICountryController countryController, 
            ICustomerController customerController, ICostsController costController, 
            IProvideFreeAccommodation provideFreeAccommodation, ISettingsController settingsController)
        {
            _costController = costController;
            _countryController = countryController;
            _customerController = customerController;
            _reserveringController = reserveringController;
            _bookingperiodController = bookingperiodController;
            _accommodationController = accommodationController;
            _provideFreeAccommodation = provideFreeAccommodation;
            _UnitOfWork = unitOfWork;
            _settingsController = settingsController;
            // The logger is named after the runtime type of the handler.
            _Logger = LogManager.GetLogger(GetType());
        }

        public async Task Handle(ImportReservationFromTorRequest message)
        {
            // Because otherwise the amount on the first reserveringsregel are divided by the amount of "accommodation".
            // So if the accommodation is used 3 times the amount is divided by 3.
            const int accommodation = 1;

            // Logs the whole request message under the handler's name before any work is done.
            _Logger.Info("ImportReservationFromTorRequestHandler", message);

            // Get tourOperators.
            var tourOperators = message.Touroperators;

            // Task.Delay(0) returns an already completed task, so this await continues
            // synchronously.
            await Task.Delay(0);
            var item = message.Reservation;
            try
            {
                // Duplicate imports are skipped and only logged; the check matches on the feed's
                // resnr against the stored external reservation number.
                if (DoesReservationExists(item) == false)
                {
                    _Logger.Info("Importing reservation " + item.resnr + " TOR for " + this._settingsController.GetSettingsOnline().EmailAdres);
                    var accommodations = _accommodationController.GetByTorCode(item.code);
                    var aankomst = DateTime.Parse(item.arrival).Date;
                    // Departure is arrival plus duration in days, so an arrival of the 1st with
                    // duration "7" departs on the 8th; both dates drop any time part.
                    var vertrek = DateTime.Parse(item.arrival).Date.AddDays(int.Parse(item.duration));

                    // We choose the actual accommodation to place them in the right accommodation.
                    var accommodationsToBook = new List<Accommodatie>();
                    if(accommodations.Count == 1)
                    {
                        // With exactly one match, it is booked without asking whether it is free.
                        accommodationsToBook = accommodations;
                    } else
                    {
                        // When there are multiple accommodations in Garrofen for the tor code, check and select which one we have to use.
                        var acc = await this._provideFreeAccommodation.GetFreeAccommodations(accommodations.Select(a => a.ID).ToList(), aankomst, vertrek);
                        // Only accommodations that the provider reports as free for the stay are
                        // kept, in the order GetByTorCode returned them.
                        accommodationsToBook.AddRange(accommodations.Where(a => acc.Contains(a.ID)).ToList());
                    }

                    // Should not happen, but just to be sure.
                    if (accommodationsToBook.Count == 0)
                    {
                        this._Logger.Fatal("Geen accommodatie gevonden " + item.code + " voor " + this._settingsController.GetSettingsOnline().EmailAdres);
                        // If we still would not find any accommodations, just use our main accommodations. This should not happen.
                        if(accommodations.Count == 0)
                        {
                            // Nothing matches the code at all, so the import stops without
                            // creating a reservation or customer.
                            return;
                        }
                        // Falls back to the first matching accommodation even though none was
                        // reported free.
                        accommodationsToBook.Add(accommodations[0]);
                    }

                    try
                    {
                        // Starts a new reservation in the controller; every later controller call
                        // builds on this one.
                        _reserveringController.Create();

                        // Create customer/klant.
                        var klant = _customerController.CreateCustomer(KlantType.Klant);

                        // If the gender is known, set the first name to mr. or mrs.
                        if (item.clientGender == "m")
                        {
                            // Any gender value other than "m" or "v" leaves the salutation unset.
                            klant.Aanhef = "Dhr.";
                        }
                        else if (item.clientGender == "v")
                        {
                            klant.Aanhef = "Mevr.";
                        }

                        klant.Voornaam = item.clientFirstname;
                        klant.Tussenvoegsel = item.clientInfix;
                        klant.Achternaam = item.clientLastname;
                        var e = new[] { klant.Aanhef, klant.Voornaam, klant.Tussenvoegsel, klant.Achternaam };
                        // Joins only the non-empty name parts, so salutation "Dhr.", first name
                        // "Jan", no infix and last name "Jansen" give "Dhr. Jan Jansen" with
                        // single spaces.
                        klant.Contactpersoon = string.Join(" ", e.Where(s => !string.IsNullOrEmpty(s)));

                        klant.Adres = item.clientAddress;
                        klant.Woonplaats = item.clientCity;
                        klant.TelefoonThuis = item.clientPhone;
                        // The feed gives one phone number, which is stored as both home and
                        // mobile.
                        klant.TelefoonMobiel = item.clientPhone;
                        klant.Email = item.clientEmail;
                        klant.Postcode = item.clientZipcode;

                        klant.Bedrijfsnaam = item.clientCompany;

                        var land = await this._countryController.FetchByName(item.clientCountry);
                        if (land != null)
                        {
                            // The country is set only when a country with the feed's name is
                            // found; otherwise it keeps the value it got from CreateCustomer.
                            klant.Land = land.ID;
                        }

                        // Save the customer.
                        klant = this._customerController.UpdateCustomer(klant);

                        // These three switches stop the controller from recalculating totals and
                        // rows and from adding empty rows while the rows below are filled; they
                        // are turned back off before the final Bereken.
                        _reserveringController.DisableBereken = true;
                        _reserveringController.DisableBerekenRegel = true;
                        _reserveringController.DisableAddEmptyRegel = true;

                        // Links the saved customer, the copy returned by UpdateCustomer, to the
                        // reservation.
                        _reserveringController.WijzigKlant(klant, true);
                        _reserveringController.Reservering.Status = (int)ReserveringStatus.NietGeaccepteerdGeschrapt;
                        _reserveringController.WijzigAankomstDatum(aankomst);
                        _reserveringController.WijzigVertrekDatum(vertrek);

                        _reserveringController.WijzigBron("Boeking TOR");
                        _reserveringController.WijzigExternReserveringsnummer(item.resnr);

                        // All persons from the feed are entered as adults.
                        _reserveringController.WijzigAantalVolwassen(item.persons, false);

                        if (item.guests != null)
                        {
                            foreach (var guest in item.guests)
                            {
                                var birthdate = DateTime.Now;
                                try
                                {
                                    // A missing or badly formatted birthdate is ignored and the
                                    // guest gets the current date and time instead.
                                    birthdate = DateTime.ParseExact(guest.birthdate, "yyyy-MM-dd", CultureInfo.InvariantCulture);
                                } catch { }
                                _reserveringController.AddReiziger(guest.initials + " " + guest.infix + " " + guest.lastname, birthdate,
                                    string.Empty, string.Empty, string.Empty, string.Empty, string.Empty, klant.Land, string.Empty, string.Empty, null);
                            }
                        }

                        // Counts the price entries described exactly "Accommodaties"; this count
                        // is the accommodation divisor and quantity used below.
                        var count = item.prices.Where(p => p.description == "Accommodaties").Count();
                        // Number of nights, e.g. 7 for a one-week stay.
                        var days = (int)(vertrek - aankomst).TotalDays;

                        decimal lastMinute = 0;
                        decimal vroegboek = 0;
                        decimal senioren = 0;
                        decimal pet = 0;
                        // First pass only collects the discount totals and the pet count; discount
                        // descriptions are matched by prefix, ignoring case.
                        foreach (var price in item.prices)
                        {
                            if (price.description.ToLower().StartsWith("lastminutekorting"))
                            {
                                lastMinute += StringToDecimal(price.total.ToString());
                            }

                            if (price.description.ToLower().StartsWith("vroegboekkorting"))
                            {
                                vroegboek += StringToDecimal(price.total.ToString());
                            }

                            if (price.description.ToLower().StartsWith("seniorenkorting"))
                            {
                                senioren += StringToDecimal(price.total.ToString());
                            }

                            if (price.description.ToLower().Trim() == "huisdier")
                            {
                                
                                // Each "huisdier" entry overwrites the pet count rather than
                                // adding to it, so the last one wins.
                                pet = this.GetAmount(this.ParseMultipliers(price.multiplier), this.StringToDecimal(price.amount.ToString()), item.persons, days, count);
                            }
                        }

                        if (pet > 0)
                        {
                            // The pet count is truncated to a whole number, so 1.5 becomes 1.
                            _reserveringController.WijzigAantalHuisdier((int)pet);
                        }

                        bool isEntered = false;
                        Accommodatie ac = null;
                        foreach (var price in item.prices)
                        {
                            // Discounts were already summed in the first pass and get no row of
                            // their own.
                            if (price.description.ToLower().StartsWith("lastminutekorting") || price.description.ToLower().StartsWith("vroegboekkorting") || price.description.ToLower().StartsWith("seniorenkorting"))
                                continue;

                            // A "Personen" entry is booked as an accommodation only if no
                            // "Accommodaties" or "Personen" entry came before it; later ones fall
                            // through to extra rows.
                            if (price.description == "Accommodaties" || (price.description == "Personen" && isEntered == false))
                            {
                                isEntered = true;
                                // For "Accommodaties" the feed's amount is the number of units to
                                // book; a "Personen" entry books one.
                                var amount = price.description == "Accommodaties" ? int.Parse(price.amount.ToString()) : 1;

                                var pricePer = this.StringToDecimal(price.pricePer.ToString());

                                // The discount total is spread over the units: unit price 100 with
                                // discounts summing to -30 and amount 2 gives 85 per unit.
                                pricePer += (lastMinute + vroegboek + senioren) / amount;

                                for (int i = 0; i < amount; i++)
                                {
                                    // Get first accommodation.
                                    ac = accommodationsToBook.FirstOrDefault();
                                    // Each booked accommodation is removed from the list so the
                                    // next unit takes a different one.
                                    accommodationsToBook.Remove(ac);

                                    // Remove related accommodations.
                                    accommodationsToBook.RemoveAll(a => ac.LinkedAccommodations.Split(',').Contains(a.ID.ToString()));

                                    _reserveringController.DisableBereken = false;
                                    // Calculation is switched on just for this call and off again
                                    // straight after, so adding the accommodation is calculated
                                    // while the rows added later are not.
                                    int n1 = _reserveringController.AddAccommodatie(ac.ID, false, null, null, false);
                                    _reserveringController.DisableBereken = true;

                                    if (!string.IsNullOrWhiteSpace(price.pricePer))
                                    {
                                        // When the feed gives a unit price, the feed's quantity
                                        // and the adjusted price replace whatever the controller
                                        // calculated, and the row is locked.
                                        _reserveringController.WijzigAantal(n1, this.StringToDecimal(price.amount.ToString()));
                                        _reserveringController.WijzigEenheidPrijs(n1, pricePer);
                                        // Lockrow will be true.
                                        _reserveringController.LockRow(n1, true);
                                    }
                                }
                            }
                            else
                            {
                                var rowId = _reserveringController.AddReserveringRegel(RegelSoort.Extra);
                                if (ac != null)
                                {
                                    // The cost code is looked up for the most recently booked
                                    // accommodation; extra rows that come before any accommodation
                                    // row get no code.
                                    var code = this._costController.GetByCodeOrDescription(price.description, ac.ID);

                                    if (code != null)
                                    {
                                        _reserveringController.WijzigCode(rowId, code);
                                    }
                                }

                                decimal pricePer = this.StringToDecimal(price.pricePer.ToString());

                                if ((this.ParseMultipliers(price.multiplier) & Multipliers.day) == Multipliers.day)
                                {
                                    // Day-based costs run for the whole stay; all others get no
                                    // term.
                                    _reserveringController.WijzigTermijn(rowId, days);
                                } else
                                {
                                    _reserveringController.WijzigTermijn(rowId, null);
                                }

                                // The quantity checks run in this order and each match overwrites
                                // the last, so with both person and reservation flags set the
                                // quantity ends up 1.
                                if ((this.ParseMultipliers(price.multiplier) & Multipliers.accommodation) == Multipliers.accommodation)
                                {
                                    _reserveringController.WijzigAantal(rowId, count);
                                }

                                if ((this.ParseMultipliers(price.multiplier) & Multipliers.person) == Multipliers.person)
                                {
                                    _reserveringController.WijzigAantal(rowId, item.persons);
                                }

                                if ((this.ParseMultipliers(price.multiplier) & Multipliers.amount) == Multipliers.amount)
                                {
                                    // Quantity is the feed's amount divided by each flagged
                                    // divisor; see GetAmount.
                                    _reserveringController.WijzigAantal(rowId, GetAmount(this.ParseMultipliers(price.multiplier), StringToDecimal(price.amount.ToString()), item.persons, days, count));
                                }

                                if((this.ParseMultipliers(price.multiplier) & Multipliers.reservation) == Multipliers.reservation)
                                {
                                    // Per-reservation costs use the constant 1, not the
                                    // accommodation count.
                                    _reserveringController.WijzigAantal(rowId, accommodation);
                                }

                                // The toeristenbelasting is corrected by the tour operator, but it does not work when the amount is small,
                                // it would be 2€ per day per person per minimum 7 days, that means 14€, but when a reservation is for 4 days
                                // it would normally be 8€ instead of 14€.
                                if (price.description == "Toeristenbelasting*")
                                {
                                    if (aankomst.Year == 2019)
                                    {
                                        // Is in 2019, for this we only have to correct when the amount of days is smaller than 7.
                                        if(days < 7)
                                        {
                                            // For a 2019 arrival shorter than 7 nights the term
                                            // becomes the stay length and the unit price is
                                            // divided by it, e.g. 14 over 4 nights gives 3.50 per
                                            // unit with a term of 4.
                                            _reserveringController.WijzigTermijn(rowId, days);
                                            pricePer = pricePer / days;
                                        }
                                    }
                                    else
                                    {
                                        // Otherwise it should work.
                                        _reserveringController.WijzigTermijn(rowId, days);
                                    }
                                }

                                _reserveringController.WijzigEenheidPrijs(rowId, pricePer);
                                _reserveringController.WijzigOmschrijving(rowId, price.description);

                                // Works out the amounts including and excluding VAT for this row
                                // right away, since general calculation is still switched off.
                                _reserveringController.BerekenInExBtw(_reserveringController.Reservering.ReserveringRegel[rowId]);

                                // Only rows linked to a known extra cost get locked.
                                if (_reserveringController.Reservering.ReserveringRegel[rowId].Extrakosten != null)
                                {
                                    // The prices are given, they must not be able to change.
                                    _reserveringController.LockRow(rowId, true);
                                }

                            }
                        }

                        // Set the settings back to normal.
                        _reserveringController.DisableNotify = true;
                        _reserveringController.DisableBereken = false;
                        _reserveringController.DisableBerekenRegel = false;
                        _reserveringController.DisableAddEmptyRegel = false;
                        
                        // One full recalculation with all switches restored, followed by the
                        // payment due dates, while notifications stay suppressed.
                        _reserveringController.Bereken();
                        _reserveringController.BerekenBetaaldatums();
                        // The status is set again after the recalculation and payment dates, just
                        // before saving.
                        _reserveringController.Reservering.Status = (int)ReserveringStatus.NietGeaccepteerdGeschrapt;
                        
                        // Finds the tour operator whose name or channel manager code is "boeking
                        // tor", ignoring case; if none is found the reservation keeps its tour
                        // operator unchanged.
                        var to = tourOperators.Where(t => t.Naam.ToLower() == "boeking tor" || t.ChannelManagerCode.ToLower() == "boeking tor").FirstOrDefault();
                        if(to != null)
                        {
                            _reserveringController.WijzigTouroperator(to);
                        }

                        _reserveringController.Update(UpdateCheckAction.Auto, false, true, false);
                        
                    }
                    catch(Exception ex)
                    {
                        _Logger.Fatal("Fout bij opslaan reservering van TOR: " + ex.ToString(), ex);
                        // Rethrows after logging so the outer handler also logs the failure
                        // together with the request.
                        throw;
                    }
                    finally
                    {
                        // Notifications are turned back on whether the save succeeded or failed.
                        _reserveringController.DisableNotify = false;
                    }
                }
                else
                {
                    _Logger.Info("Reservation " + item.resnr + " for " + item.code + " already exists");
                }
            }
            catch (Exception exception)
            {
                _Logger.Fatal("ImportReservationFromTorRequestHandler Failed", exception);
                _Logger.Info("ImportReservationFromTorRequestHandler failed with", message);

                // The exception is rethrown so the caller sees that the import failed.
                throw;
            }
        }

        /// <summary>
        /// Turns the feed's multiplier text, e.g. "day|person", into a flags value by rewriting it
        /// as "day,person" for Enum.TryParse.
        /// </summary>
        private Multipliers ParseMultipliers(string multipliers)
        {
            if (string.IsNullOrWhiteSpace(multipliers))
            {
                // An empty multiplier is treated as a plain amount.
                return Multipliers.amount;
            }

            Multipliers multiplier = Multipliers.None;
            // On a parse failure TryParse sets the out value to the enum's default, and that value
            // is returned.
            Enum.TryParse(multipliers.Replace("|", ","), out multiplier);

            return multiplier;
        }

        /// <summary>
        /// Turns a total into a per-unit amount by dividing by each flagged factor; with 28, flags
        /// day|person, 7 days and 2 persons the result is 2. A zero divisor with its flag set
        /// throws DivideByZeroException.
        /// </summary>
        private decimal GetAmount(Multipliers multipliers, decimal amount, int persons, int days, int accommodations)
        {
            decimal value = amount;

            if ((multipliers & Multipliers.day) == Multipliers.day)
            {
                value /= days;
            }

            if ((multipliers & Multipliers.person) == Multipliers.person)
            {
                value /= persons;
            }

            if ((multipliers & Multipliers.accommodation) == Multipliers.accommodation)
            {
                value /= accommodations;
            }

            return value;
        }

        /// <summary>
        /// Values with a decimal (,) or dot (.) are read without it and corrected into a full decimal.
        /// </summary>
        /// <param name="value"></param>
        /// <returns></returns>
        private decimal StringToDecimal(string value)
        {
            if (string.IsNullOrWhiteSpace(value))
            {
                return 0;
            }

            decimal result = 0;

            // Removes every comma and dot, so "12.50" becomes "1250" and "1.234,56" becomes
            // "123456".
            var orprice = value.Replace(",", string.Empty).Replace(".", string.Empty);

            if (decimal.TryParse(orprice, out result))
            {
                if (orprice == value)
                {
                    // No separator was present, so the number is used as parsed: "12" gives 12.
                    return result;
                }
                else
                {
                    // A separator was present, so the last two digits are taken as cents: "12.50"
                    // gives 12.5 and "1.234,56" gives 1234.56.
                    return result / 100;
                }
            }
            else
            {
                // Text that still fails to parse counts as 0.
                return 0;
            }
        }

        /// <summary>
        /// Reads without change tracking and only counts rows whose IsDeleted is null, so a deleted
        /// reservation with the same number does not block a new import.
        /// </summary>
        private bool DoesReservationExists(ReservationDetails reservering) => this._UnitOfWork.Reservering.AsNoTracking()
            .Any(r => r.IsDeleted == null 
                   && r.ExternReserveringnummer == reservering.resnr);
    }
}
