/*
 * Sends the customer rows named in an update message to the Garrofen platform as guests. Handle
 * reads the platform credentials from the first park row and loads the Klant rows whose IDs the
 * message lists, together with their Land1 and Taal1 rows. It returns without sending when either
 * credential is blank. Otherwise it initialises the helper, copies each customer field by field
 * into a Guest and sends them all in one GuestsRequest.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.Requests.OTA_Client;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.OTA.Classes;
using Garrofen.OTA.Classes.Definitions;
using System;
using System.Linq;
using System.Threading.Tasks;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers.OTA_Client
{
    public class UpdateGuestToGarrofenPlatformHandler : IHandleAsync<UpdateGuestToGarrofenPlatformRequest>
    {
        IUnitOfWork _unitOfWork;
        private readonly IGarrofenPlatformHelper garrofenPlatformHelper;

        public UpdateGuestToGarrofenPlatformHandler(IUnitOfWork unitOfWork, IGarrofenPlatformHelper garrofenPlatformHelper)
        {
            this.garrofenPlatformHelper = garrofenPlatformHelper;
            _unitOfWork = unitOfWork;
        }

        public async Task Handle(UpdateGuestToGarrofenPlatformRequest message)
        {
            var park = _unitOfWork.Park.AsNoTracking().FirstOrDefault();

            var ids = message.UpdateChannel.Select(k => k.UpdateID).ToList();
            // Land1 and Taal1 are loaded by path in follow-up queries so that CountryId and
            // LanguageId below can read them. IDs that match no row are simply absent from the
            // result.
            var klanten = _unitOfWork.Klant.IncludeOptimizedByPath("Land1").IncludeOptimizedByPath("Taal1").Where(a => ids.Contains(a.ID)).ToList();


            // Both credentials must be present, otherwise nothing reaches the platform.
            if (string.IsNullOrWhiteSpace(park.GarrofenPlatformLoginName) || string.IsNullOrWhiteSpace(park.GarrofenPlatformLoginAPIKey))
            {
                return;
            }

            // Init receives this park's login name and API key before the Guests call that
            // follows.
            garrofenPlatformHelper.Init(park.GarrofenPlatformLoginName, park.GarrofenPlatformLoginAPIKey);

            var request = new GuestsRequest();

            foreach (var k in klanten)
            {
                // Unlike the cost and rateplan handlers, Id keeps the numeric customer ID rather
                // than its string form. CountryId takes the country's Landcode and LanguageId
                // takes the language's Omschrijving text, while the remaining assignments copy
                // fields one to one.
                Guest guest = new Guest();

                guest.Id = k.ID;
                guest.CountryId = k.Land1.Landcode;
                guest.LanguageId = k.Taal1.Omschrijving;
                guest.FullName = k.Contactpersoon;
                guest.Street = k.Straat;
                guest.Housenumber = k.Huisnummer;
                guest.HousenumberAddon = k.HuisnummerToevoeging;
                guest.Adress = k.Adres;
                guest.Adress2 = k.Adres2;
                guest.ZipCode = k.Postcode;
                guest.City = k.Woonplaats;
                guest.BankAccountName = k.NaamRekeninghouder;
                guest.Phone = k.TelefoonThuis;
                guest.Mobile = k.TelefoonMobiel;
                guest.Fax = k.Fax;
                guest.Email = k.Email;
                guest.VatNumber = k.Btwnr;
                guest.FreeField1 = k.Vrijveld1;
                guest.FreeField2 = k.Vrijveld2;
                guest.FreeField3 = k.Vrijveld3;
                guest.FreeField4 = k.Vrijveld4;
                guest.FreeField5 = k.Vrijveld5;
                guest.IBAN = k.IBAN;
                guest.BIC = k.BIC;
                guest.CustomerType = k.KlantType;
                guest.Commission = k.Provisie;
                guest.OwnUseDays = k.AantalDagenEigengebruik;
                guest.OwnUseDiscount = k.KortingEigengebruik;
                guest.Email2 = k.Email2;
                guest.IsDeleted = k.IsDeleted;
                guest.OwnerCanSeeRevenue = k.OmzetEigenaarTonen;
                guest.Title = k.Aanhef;
                guest.Firstname = k.Voornaam;
                guest.Lastname = k.Achternaam;
                guest.MiddleName = k.Tussenvoegsel;
                guest.Company = k.Bedrijfsnaam;
                guest.CanMail = k.Mailen;
                guest.Alert = k.Alert;
                guest.NeedsPersonalData = k.NeedsPersonalData;
                guest.CreatedOn = k.CreatedOn;
                guest.Openid = k.Openid;
                guest.EmailVerified = k.EmailVerified;
                guest.EmailVerificationCode = k.EmailVerificationCode;

                // When no customers match, the request still goes out with an empty guest list.
                request.Guests.Add(guest);
            }

            await garrofenPlatformHelper.Guests(request);
        }
    }
}
