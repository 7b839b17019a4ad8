/*
 * Applies a batch of incoming guest records to the stored Klant rows, then commits them in one
 * locked transaction. Each incoming guest is matched to stored rows by its Id, compared as a
 * string with ExternID, and also by Openid when it has one. One message guest can therefore update
 * several rows. Lookup data for guests, countries and languages is loaded into the external-id
 * helper before any matching, and country and language codes become row IDs through it. All field
 * copying happens first; the final block then detects changes, locks the Klant table and commits.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Helpers.MoreLinq;
using Garrofen.Business.Interfaces;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.OTA.Classes;
using Garrofen.OTA.Classes.Definitions;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers.OTA
{
    public class GuestsRequestHandler : IHandleAsync<GuestsRequest, GuestsResponse>
    {
        private readonly IUnitOfWork _unitOfWork;
        private ILog _log;
        private readonly IExternalIdHelper _findByExternalIds;

        public GuestsRequestHandler(IUnitOfWork unitOfWork, IExternalIdHelper findByExternalIds)
        {
            _findByExternalIds = findByExternalIds;
            _unitOfWork = unitOfWork;
            _log = LogManager.GetLogger(this.GetType());
        }

        public async Task<GuestsResponse> Handle(GuestsRequest message)
        {
            _log.Info(message);

            await Task.CompletedTask;

            // Ids are turned into strings so they can be compared with the ExternID column, and
            // guests with a blank Openid are left out of the owner lookup.
            string[] externalIds = message.Guests.Select(a => a.Id.ToString()).ToArray();
            string[] ownerExternalIds = message.Guests.Where(g => !String.IsNullOrWhiteSpace(g.Openid)).Select(a => a.Openid.ToString()).ToArray();
            // The helper is loaded with guest, country and language data here, before
            // GetOrCreateGuest, GetOrCreateCountry and GetOrCreateLanguage are called below.
            _findByExternalIds.InitGuests(externalIds, false);

            _findByExternalIds.InitCountries(true);
            _findByExternalIds.InitLanguages(true);

            var guests = new List<Klant>();
            guests.AddRange(_findByExternalIds.GetOrCreateGuest(externalIds));
            // Rows found by Openid go into the same list as rows found by external Id, so the same
            // row can be present more than once.
            guests.AddRange(_findByExternalIds.GetGuestsByOpenId(ownerExternalIds));

            foreach (var guest in message.Guests)
            {
                // For an incoming guest with Id 42 and Openid "abc", rows with ExternID "42" and
                // rows with Openid "abc" are both collected, possibly including the same row
                // twice.
                var dbGuests = guests.Where(k => k.ExternID == guest.Id.ToString()).ToList();

                if (!String.IsNullOrWhiteSpace(guest.Openid))
                    dbGuests.AddRange(guests.Where(k => k.Openid == guest.Openid).ToList());
                
                // Verification is shared across the match: if any matched row is already verified,
                // every matched row gets EmailVerified true, even when the message says false.
                bool emailVerified = dbGuests.Any(k => k.EmailVerified);
                _unitOfWork.SetForBulkOperations();
                foreach (var dbGuest in dbGuests)
                {
                    // A blank country or language code keeps the row's current value instead of
                    // clearing it.
                    if (!string.IsNullOrWhiteSpace(guest.CountryId))
                    {
                        dbGuest.Land = _findByExternalIds.GetOrCreateCountry(guest.CountryId).ID;
                    }

                    if (!string.IsNullOrWhiteSpace(guest.LanguageId))
                    {
                        dbGuest.Taal = _findByExternalIds.GetOrCreateLanguage(guest.LanguageId).ID;
                    }

                    // The remaining fields are overwritten from the message exactly as sent,
                    // including null or empty values.
                    dbGuest.Contactpersoon = guest.FullName;
                    dbGuest.Straat = guest.Street;
                    dbGuest.Huisnummer = guest.Housenumber;
                    dbGuest.HuisnummerToevoeging = guest.HousenumberAddon;
                    dbGuest.Adres = guest.Adress;
                    dbGuest.Adres2 = guest.Adress2;
                    dbGuest.Postcode = guest.ZipCode;
                    dbGuest.Woonplaats = guest.City;
                    dbGuest.NaamRekeninghouder = guest.BankAccountName;
                    dbGuest.TelefoonThuis = guest.Phone;
                    dbGuest.TelefoonMobiel = guest.Mobile;
                    dbGuest.Fax = guest.Fax;
                    dbGuest.Email = guest.Email;
                    dbGuest.EmailVerified = emailVerified;
                    dbGuest.Btwnr = guest.VatNumber;
                    dbGuest.Vrijveld1 = guest.FreeField1;
                    dbGuest.Vrijveld2 = guest.FreeField2;
                    dbGuest.Vrijveld3 = guest.FreeField3;
                    dbGuest.Vrijveld4 = guest.FreeField4;
                    dbGuest.Vrijveld5 = guest.FreeField5;
                    dbGuest.IBAN = guest.IBAN;
                    dbGuest.BIC = guest.BIC;
                    dbGuest.Provisie = guest.Commission;
                    dbGuest.AantalDagenEigengebruik = guest.OwnUseDays;
                    dbGuest.KortingEigengebruik = guest.OwnUseDiscount;
                    dbGuest.Email2 = guest.Email2;
                    dbGuest.IsDeleted = guest.IsDeleted;
                    dbGuest.OmzetEigenaarTonen = guest.OwnerCanSeeRevenue;
                    dbGuest.Aanhef = guest.Title;
                    dbGuest.Voornaam = guest.Firstname;
                    dbGuest.Achternaam = guest.Lastname;
                    dbGuest.Tussenvoegsel = guest.MiddleName;
                    dbGuest.Bedrijfsnaam = guest.Company;
                    dbGuest.Mailen = guest.CanMail;
                    dbGuest.Alert = guest.Alert;
                    dbGuest.NeedsPersonalData = guest.NeedsPersonalData;
                    dbGuest.CreatedOn = guest.CreatedOn;
                    dbGuest.KlantType = guest.CustomerType;
                    
                    // Openid is only overwritten on rows that already hold a non-blank one, so
                    // rows without one keep it empty.
                    if (!string.IsNullOrWhiteSpace(dbGuest.Openid))
                    {
                        dbGuest.Openid = guest.Openid;
                    }

                    // A verified flag in the message overrides the shared value computed before
                    // the loop.
                    if (guest.EmailVerified)
                        dbGuest.EmailVerified = true;
                }

                // Duplicates from the two lookups are dropped by ID, so each row is passed to
                // UpdateAll once.
                dbGuests = dbGuests.DistinctBy(k => k.ID).ToList();
                _unitOfWork.Klant.UpdateAll(dbGuests);
            }

            using (var transactionContext = _unitOfWork.BeginTransaction(System.Data.IsolationLevel.RepeatableRead))
            {
                // Inside a RepeatableRead transaction, pending changes are detected and the Klant
                // table is locked before the unit of work commits. The transaction itself is
                // committed last.
                _unitOfWork.DetectChanges();
                _unitOfWork.LockTable(_unitOfWork.Klant);
                _unitOfWork.Commit(true);
                transactionContext.Commit();
            }

            return new GuestsResponse { Success = true };
        }
    }
}
