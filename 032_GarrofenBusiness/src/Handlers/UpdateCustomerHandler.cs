/*
 * Applies an incoming customer change to a stored or new Klant row, saves it, and spreads the same
 * contact data to other rows that share its Openid. Both the synchronous and the asynchronous
 * Handle follow the same path: map one of two input models onto message.Customer, check Land,
 * reset the Openid link when the stored email differs, assign or check the customer Code under a
 * process-wide lock, save, optionally push the guest to the platform channel, update the linked
 * rows, and finally drop the customer's cache entry. The lock, the unit of work, the dispatcher
 * and the cache are shared by every step.
 */
using System;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Caching;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// Registered for UpdateCustomerRequest in both the synchronous and asynchronous handler
    /// interfaces, returning the saved Klant; both entry points mutate and return message.Customer
    /// rather than a copy.
    /// </summary>
    public class
        UpdateCustomerHandler : IHandle<UpdateCustomerRequest, Klant>, IHandleAsync<UpdateCustomerRequest, Klant>
    {
        /// <summary>
        /// Static, so one lock is shared by every instance in the process; it serialises issuing or
        /// checking customer codes so two concurrent requests cannot be given the same next code
        /// within this process.
        /// </summary>
        private static readonly object _lock = new object();
        private readonly ICacheClient _CacheClient;
        private readonly IDispatcher _dispatcher;
        private readonly ILog _logger;
        private readonly ISettingsController _settingsController;
        private readonly IUnitOfWork _UnitOfWork;
        private readonly IUpdateChannelsHelper _updateChannels;
        /// <summary>
        /// Cache key prefix built from the unit of work's Hash; the customer ID is appended when
        /// the entry is evicted at the end of Handle.
        /// </summary>
        private readonly string _key;

        public UpdateCustomerHandler(IUnitOfWork unitOfWork, IDispatcher dispatcher, ICacheClient cacheClient, ISettingsController settingsController, IUpdateChannelsHelper updateChannels)
        {
            _CacheClient = cacheClient;
            _settingsController = settingsController;
            _updateChannels = updateChannels;
            // Set on the injected helper before any UpdateGuest call, so every channel update made
            // by this handler runs with DeliverMessageDirect off.
            _updateChannels.DeliverMessageDirect = false;
            _dispatcher = dispatcher;
            _UnitOfWork = unitOfWork;
            _key = "_Cust_" + _UnitOfWork.Hash;
            _logger = LogManager.GetLogger(GetType());
        }

        /// <summary>
        /// Returns message.Customer after it has been saved; exceptions from the country check or
        /// the duplicate-code check stop the method before anything is written.
        /// </summary>
        public Klant Handle(UpdateCustomerRequest message)
        {
            _logger.Info("UpdateCustomerHandler", message);

            // Decides below whether a supplied Code must be checked for uniqueness; it stays false
            // when neither input model is set, so a caller-supplied Customer with a Code is always
            // checked.
            var isExistingCustomer = false;

            // The platform model takes precedence over CustomerModel when both are present, and it
            // always refers to an existing row.
            if (message.CustomerModelForPlatform != null)
            {
                isExistingCustomer = true;
                // Id.Value throws InvalidOperationException when Id is null, so the platform model
                // must carry an ID; the loaded row is then overwritten field by field.
                message.Customer = _UnitOfWork.Klant.FindById(message.CustomerModelForPlatform.Id.Value);
                message.Customer.Adres = message.CustomerModelForPlatform.Address;

                // Splits the single address line at its last space, e.g. "Main Road 12" gives
                // Straat "Main Road" and Huisnummer "12"; without a space Straat and Huisnummer
                // keep their stored values, and a null Address throws here.
                if (message.CustomerModelForPlatform.Address.Contains(" "))
                {
                    message.Customer.Straat = message.CustomerModelForPlatform.Address.Substring(0, message.CustomerModelForPlatform.Address.LastIndexOf(" "));
                    message.Customer.Huisnummer = message.CustomerModelForPlatform.Address.Substring(message.CustomerModelForPlatform.Address.LastIndexOf(" ") + 1);
                }

                message.Customer.Postcode = message.CustomerModelForPlatform.PostalCode;
                message.Customer.Woonplaats = message.CustomerModelForPlatform.City;
                message.Customer.Land = message.CustomerModelForPlatform.CountryId;
                message.Customer.TelefoonThuis = message.CustomerModelForPlatform.Phone;
                message.Customer.TelefoonMobiel = message.CustomerModelForPlatform.Phone2;
                // The platform email is stored in Email2, not Email, so the primary Email keeps
                // its stored value on this path.
                message.Customer.Email2 = message.CustomerModelForPlatform.Email?.Trim().ToLower();
                message.Customer.Mailen = message.CustomerModelForPlatform.CanEmail;
                message.Customer.IBAN = message.CustomerModelForPlatform.IBAN;
            }
            else if (message.CustomerModel != null)
            {
                // A model without an ID creates a new Klant, which later gets a fresh code and is
                // checked for a duplicate code only when one is given.
                isExistingCustomer = message.CustomerModel.Id.HasValue;
                message.Customer = !message.CustomerModel.Id.HasValue ? new Klant() : _UnitOfWork.Klant.FindById(message.CustomerModel.Id.Value);
                message.Customer.Adres = message.CustomerModel.Address;
                message.Customer.Woonplaats = message.CustomerModel.City;
                message.Customer.Land = message.CustomerModel.CountryId;
                message.Customer.KlantType = (int?)message.CustomerModel.CustomerType;
                message.Customer.KortingEigengebruik = message.CustomerModel.Discount;
                message.Customer.Email = message.CustomerModel.Email?.Trim().ToLower();
                message.Customer.Email2 = message.CustomerModel.Email2?.Trim().ToLower();
                message.Customer.Mailen = message.CustomerModel.CanEmail;
                message.Customer.Contactpersoon = message.CustomerModel.FullName;
                message.Customer.Aanhef = message.CustomerModel.Salutation;
                message.Customer.Voornaam = message.CustomerModel.FirstName;
                message.Customer.Tussenvoegsel = message.CustomerModel.MiddleName;
                message.Customer.Achternaam = message.CustomerModel.LastName;
                message.Customer.Huisnummer = message.CustomerModel.Housenumber;
                message.Customer.HuisnummerToevoeging = message.CustomerModel.HousenumberAddition;
                message.Customer.Taal = message.CustomerModel.LanguageId;
                message.Customer.TelefoonThuis = message.CustomerModel.Phone;
                message.Customer.TelefoonMobiel = message.CustomerModel.Phone2;
                message.Customer.Postcode = message.CustomerModel.PostalCode;
                message.Customer.IBAN = message.CustomerModel.IBAN;
                message.Customer.Straat = message.CustomerModel.Streetname;
                message.Customer.Bedrijfsnaam = message.CustomerModel.CompanyName;
                message.Customer.Alert = message.CustomerModel.Alert;
            }

            // Runs on every path, including when neither model is set and the caller's own
            // Customer is used; a country value of 0 aborts before any write.
            if (message.Customer.Land == 0)
            {
                throw new Exception("Land is niet ingevuld");
            }

            // Every save stamps a new Guid, so the value changes even when no field changed.
            message.Customer.Guid = Guid.NewGuid();
            // Cleared before the update so only the scalar Land and Taal values set above go to
            // Update.
            message.Customer.Land1 = null;
            message.Customer.Taal1 = null;

            // For an existing row, if the stored record has a non-empty Openid and an email
            // different from the incoming Email, the Openid link is cleared and email verification
            // is reset.
            if (message.Customer.ID != 0 && _UnitOfWork.Klant.FindWhere(k => k.ID == message.Customer.ID && k.Email != message.Customer.Email && k.Openid != null && k.Openid != "").Select(k => new { k.Email, k.Openid }).FirstOrDefault() != null)
            {
                message.Customer.Openid = "";
                message.Customer.EmailVerified = false;
                message.Customer.EmailVerificationCode = "";
            }

            // Normalises both addresses again, covering a Customer supplied directly by the caller
            // that skipped the mapping above.
            message.Customer.Email = message.Customer.Email?.Trim().ToLower();
            message.Customer.Email2 = message.Customer.Email2?.Trim().ToLower();

            // Code assignment or check, Update and Commit all happen inside the lock in this
            // synchronous path.
            lock (_lock)
            {
                // An empty or whitespace Code is replaced with the next code from the dispatcher;
                // a given Code is kept as is.
                if (string.IsNullOrWhiteSpace(message.Customer.Code))
                {
                    message.Customer.Code = _dispatcher.DispatchWithResult<string>(new NextCustomerCodeRequest());
                }
                else
                {
                    // Existing customers keep their Code without a uniqueness check; only new
                    // rows, or a caller-supplied Customer, are checked.
                    if (!isExistingCustomer)
                    {
                        // CustomerId is passed along with the code; for a new row it is 0.
                        var codeExists = _dispatcher.DispatchWithResult(new CustomerCodeExistsRequest
                        { Code = message.Customer.Code, CustomerId = message.Customer.ID });
                        if (codeExists) throw new Exception("Klantnummer bestaat al");
                    }
                }

                _logger.Debug("klant update");
                // Update is followed immediately by Commit, so the main row is written before any
                // channel update or linked-row change.
                _UnitOfWork.Klant.Update(message.Customer);
                _UnitOfWork.Commit();
                _logger.Debug("klant updated");
            }

            // Only when the platform setting is on is the saved customer pushed to the
            // GarrofenPlatform channel.
            if (_settingsController.GarrofenPlatformClient())
            {
                _logger.Debug("update channels");
                // Blocks on the asynchronous UpdateGuest so the synchronous Handle returns only
                // after the channel update finishes.
                AsyncHelpers.RunSync(async () => await _updateChannels.UpdateGuest(new[] { Channel.GarrofenPlatform }, message.Customer.ID));
                _logger.Debug("channels updated");
            }

            // Rows are linked only through a non-blank Openid; the reset above may have just
            // cleared it, which skips this step.
            if (!string.IsNullOrWhiteSpace(message.Customer.Openid))
            {
                // Collects other non-deleted rows with the same Openid, excluding the row just
                // saved.
                var linkedCustomersWithSameEmail = _UnitOfWork.Klant.FindWhere(k => k.IsDeleted == null && k.Openid == message.Customer.Openid && k.ID != message.Customer.ID).ToList();

                foreach (var customer in linkedCustomersWithSameEmail)
                {
                    customer.Adres = message.Customer.Adres;
                    customer.Woonplaats = message.Customer.Woonplaats;
                    customer.Land = message.Customer.Land;
                    customer.KortingEigengebruik = message.Customer.KortingEigengebruik;
                    customer.Email = message.Customer.Email?.Trim().ToLower();
                    customer.Email2 = message.Customer.Email2?.Trim().ToLower();
                    customer.Mailen = message.Customer.Mailen;
                    customer.Voornaam = message.Customer.Voornaam;
                    customer.Contactpersoon = message.Customer.Contactpersoon;
                    customer.Huisnummer = message.Customer.Huisnummer;
                    customer.HuisnummerToevoeging = message.Customer.HuisnummerToevoeging;
                    customer.Taal = message.Customer.Taal;
                    customer.Achternaam = message.Customer.Achternaam;
                    customer.Tussenvoegsel = message.Customer.Tussenvoegsel;
                    customer.TelefoonMobiel = message.Customer.TelefoonMobiel;
                    customer.TelefoonThuis = message.Customer.TelefoonThuis;
                    customer.Postcode = message.Customer.Postcode;
                    customer.Aanhef = message.Customer.Aanhef;
                    customer.IBAN = message.Customer.IBAN;
                    // Each linked row also gets its own new Guid, as the main row did.
                    customer.Guid = Guid.NewGuid();
                    customer.Straat = message.Customer.Straat;

                    if (_settingsController.GarrofenPlatformClient())
                    {
                        AsyncHelpers.RunSync(async () => await _updateChannels.UpdateGuest(new[] { Channel.GarrofenPlatform }, customer.ID));
                    }
                }

                // UpdateAll runs after the loop; unlike the main row, there is no explicit Commit
                // call here.
                _UnitOfWork.Klant.UpdateAll(linkedCustomersWithSameEmail);
            }

            // The ID is known at this point, including for a newly inserted row, and is appended
            // to the prefix, e.g. prefix plus "42" for customer 42.
            string key = this._key + message.Customer.ID.ToString();
            try
            {
                // Any exception from the cache is swallowed so that a cache failure does not fail
                // an update that is already saved.
                _CacheClient.TryRemove(key);
            }
            catch
            {
            }

            return message.Customer;
        }

        /// <summary>
        /// Explicit interface implementation, so it is reachable only through IHandleAsync; it
        /// maps, checks and writes in the same order as the synchronous Handle but awaits the
        /// lookups, the update and the channel calls.
        /// </summary>
        async Task<Klant> IHandleAsync<UpdateCustomerRequest, Klant>.Handle(UpdateCustomerRequest message)
        {
            _logger.Info("UpdateCustomerHandler", message);

            // Same meaning as in the synchronous method: false unless a platform model or a
            // CustomerModel with an ID is given.
            var isExistingCustomer = false;

            if (message.CustomerModelForPlatform != null)
            {
                isExistingCustomer = true;
                // FindByIdAsync replaces the synchronous FindById; Id.Value still throws when the
                // platform model has no ID.
                message.Customer = await _UnitOfWork.Klant.FindByIdAsync(message.CustomerModelForPlatform.Id.Value);
                message.Customer.Adres = message.CustomerModelForPlatform.Address;

                if (message.CustomerModelForPlatform.Address.Contains(" "))
                {
                    message.Customer.Straat = message.CustomerModelForPlatform.Address.Substring(0, message.CustomerModelForPlatform.Address.LastIndexOf(" "));
                    message.Customer.Huisnummer = message.CustomerModelForPlatform.Address.Substring(message.CustomerModelForPlatform.Address.LastIndexOf(" ") + 1);
                }

                message.Customer.Postcode = message.CustomerModelForPlatform.PostalCode;
                message.Customer.Woonplaats = message.CustomerModelForPlatform.City;
                message.Customer.Land = message.CustomerModelForPlatform.CountryId;
                message.Customer.TelefoonThuis = message.CustomerModelForPlatform.Phone;
                message.Customer.TelefoonMobiel = message.CustomerModelForPlatform.Phone2;
                message.Customer.Email2 = message.CustomerModelForPlatform.Email?.Trim().ToLower();
                message.Customer.Mailen = message.CustomerModelForPlatform.CanEmail;
                message.Customer.IBAN = message.CustomerModelForPlatform.IBAN;
            }
            else if (message.CustomerModel != null)
            {
                isExistingCustomer = message.CustomerModel.Id.HasValue;
                // A model without an ID still creates a new Klant without any database lookup.
                message.Customer = !message.CustomerModel.Id.HasValue ? new Klant() : await _UnitOfWork.Klant.FindByIdAsync(message.CustomerModel.Id.Value);
                message.Customer.Adres = message.CustomerModel.Address;
                message.Customer.Woonplaats = message.CustomerModel.City;
                message.Customer.Land = message.CustomerModel.CountryId;
                message.Customer.KlantType = (int?)message.CustomerModel.CustomerType;
                message.Customer.KortingEigengebruik = message.CustomerModel.Discount;
                message.Customer.Email = message.CustomerModel.Email?.Trim().ToLower();
                message.Customer.Email2 = message.CustomerModel.Email2?.Trim().ToLower();
                message.Customer.Mailen = message.CustomerModel.CanEmail;
                message.Customer.Contactpersoon = message.CustomerModel.FullName;
                message.Customer.Aanhef = message.CustomerModel.Salutation;
                message.Customer.Voornaam = message.CustomerModel.FirstName;
                message.Customer.Tussenvoegsel = message.CustomerModel.MiddleName;
                message.Customer.Achternaam = message.CustomerModel.LastName;
                message.Customer.Huisnummer = message.CustomerModel.Housenumber;
                message.Customer.HuisnummerToevoeging = message.CustomerModel.HousenumberAddition;
                message.Customer.Taal = message.CustomerModel.LanguageId;
                message.Customer.TelefoonThuis = message.CustomerModel.Phone;
                message.Customer.TelefoonMobiel = message.CustomerModel.Phone2;
                message.Customer.Postcode = message.CustomerModel.PostalCode;
                message.Customer.IBAN = message.CustomerModel.IBAN;
                message.Customer.Straat = message.CustomerModel.Streetname;
                message.Customer.Bedrijfsnaam = message.CustomerModel.CompanyName;
                message.Customer.Alert = message.CustomerModel.Alert;
            }

            if (message.Customer.Land == 0)
            {
                throw new Exception("Land is niet ingevuld");
            }

            message.Customer.Guid = Guid.NewGuid();
            message.Customer.Land1 = null;
            message.Customer.Taal1 = null;

            // Same Openid reset rule as the synchronous method, expressed with
            // string.IsNullOrEmpty and evaluated with FirstOrDefaultAsync.
            if (message.Customer.ID != 0 && (await _UnitOfWork.Klant.FindWhere(k => k.ID == message.Customer.ID && k.Email != message.Customer.Email && !string.IsNullOrEmpty(k.Openid) && k.Openid != "").Select(k => new { k.Email, k.Openid }).FirstOrDefaultAsync()) != null)
            {
                message.Customer.Openid = "";
                message.Customer.EmailVerified = false;
                message.Customer.EmailVerificationCode = "";
            }

            message.Customer.Email = message.Customer.Email?.Trim().ToLower();
            message.Customer.Email2 = message.Customer.Email2?.Trim().ToLower();

            // A lock body cannot contain await, so only code assignment and the duplicate check
            // are inside it here; UpdateAsync runs after the lock is released.
            lock (_lock)
            {
                if (string.IsNullOrWhiteSpace(message.Customer.Code))
                {
                    message.Customer.Code = _dispatcher.DispatchWithResult<string>(new NextCustomerCodeRequest());
                }
                else
                {
                    if (!isExistingCustomer)
                    {
                        var codeExists = _dispatcher.DispatchWithResult(new CustomerCodeExistsRequest
                        { Code = message.Customer.Code, CustomerId = message.Customer.ID });
                        if (codeExists) throw new Exception("Klantnummer bestaat al");
                    }
                }

                _logger.Debug("klant update");
            }
            // Saves the main row outside the lock, then continues with channels and linked rows.
            await _UnitOfWork.Klant.UpdateAsync(message.Customer);

            _logger.Debug("klant updated");


            if (_settingsController.GarrofenPlatformClient())
            {
                _logger.Debug("update channels");
                // Awaited directly instead of through RunSync, so the calling thread is not
                // blocked.
                await _updateChannels.UpdateGuest(new[] { Channel.GarrofenPlatform }, message.Customer.ID);
                _logger.Debug("channels updated");
            }

            if (!string.IsNullOrWhiteSpace(message.Customer.Openid))
            {
                // Same selection as the synchronous path: other non-deleted rows with this Openid,
                // loaded with ToListAsync.
                var linkedCustomersWithSameEmail = await _UnitOfWork.Klant.FindWhere(k => k.IsDeleted == null && k.Openid == message.Customer.Openid && k.ID != message.Customer.ID).ToListAsync();

                foreach (var customer in linkedCustomersWithSameEmail)
                {
                    customer.Adres = message.Customer.Adres;
                    customer.Woonplaats = message.Customer.Woonplaats;
                    customer.Land = message.Customer.Land;
                    // KlantType is copied to each linked row on this path as well.
                    customer.KlantType = message.Customer.KlantType;
                    customer.KortingEigengebruik = message.Customer.KortingEigengebruik;
                    customer.Email = message.Customer.Email?.Trim().ToLower();
                    customer.Email2 = message.Customer.Email2?.Trim().ToLower();
                    customer.Mailen = message.Customer.Mailen;
                    customer.Voornaam = message.Customer.Voornaam;
                    customer.Contactpersoon = message.Customer.Contactpersoon;
                    customer.Huisnummer = message.Customer.Huisnummer;
                    customer.HuisnummerToevoeging = message.Customer.HuisnummerToevoeging;
                    customer.Taal = message.Customer.Taal;
                    customer.Achternaam = message.Customer.Achternaam;
                    customer.Tussenvoegsel = message.Customer.Tussenvoegsel;
                    customer.TelefoonMobiel = message.Customer.TelefoonMobiel;
                    customer.TelefoonThuis = message.Customer.TelefoonThuis;
                    customer.Postcode = message.Customer.Postcode;
                    customer.Aanhef = message.Customer.Aanhef;
                    customer.IBAN = message.Customer.IBAN;
                    // Each linked row receives its own new Guid before its channel update.
                    customer.Guid = Guid.NewGuid();
                    customer.Straat = message.Customer.Straat;

                    if (_settingsController.GarrofenPlatformClient())
                    {
                        await _updateChannels.UpdateGuest(new[] { Channel.GarrofenPlatform }, customer.ID);
                    }
                }

                // All linked rows are written together after each one has been pushed to the
                // channel.
                await _UnitOfWork.Klant.UpdateAllAsync(linkedCustomersWithSameEmail);
            }

            string key = this._key + message.Customer.ID.ToString();
            try
            {
                // Eviction uses the same prefix plus ID key and likewise ignores cache errors.
                _CacheClient.TryRemove(key);
            }
            catch
            {
            }

            // Returns the same Klant instance that was mapped, saved and placed in
            // message.Customer.
            return message.Customer;
        }
    }
}
