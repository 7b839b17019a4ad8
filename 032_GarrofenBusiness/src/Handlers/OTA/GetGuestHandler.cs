/*
 * Loads one stored customer by database ID, together with its country and language rows, and
 * copies its fields into an OTA Guest object for the caller. All the work happens in Handle: the
 * unit of work supplies the customer set, and nothing is written back.
 */
using System;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.OTA.Classes;
using Garrofen.OTA.Classes.Definitions;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers.OTA
{
    public class GetGuestHandler : IHandleAsync< GetGuest,Guest>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ServiceStack.Logging.ILog _log;

        public GetGuestHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
            _log = ServiceStack.Logging.LogManager.GetLogger(GetType());
        }
        public async Task<Guest> Handle(GetGuest message)
        {
            // Land1 and Taal1 are included in the query because the mapping reads Landcode and
            // Omschrijving through them. Callers must pass the ID of an existing customer that has
            // both related rows, because FirstOrDefaultAsync returns null when no row matches and
            // the initializer below reads through klant and both navigations.
            var klant = await _unitOfWork.Klant
                .IncludeOptimizedByPath("Land1").IncludeOptimizedByPath("Taal1")
                .Where(a=>a.ID == message.Id)
                .FirstOrDefaultAsync();
            // The Guest Id comes from the customer's external ID, not its database key, so
            // ExternID must hold an integer string. For example, "1234" becomes 1234, while an
            // empty or non-numeric value makes int.Parse throw. The country is exposed by its code
            // and the language by its description text.
            var klantDto = new Guest
            {
                Id = int.Parse(klant.ExternID),
                CountryId = klant.Land1.Landcode,
                LanguageId = klant.Taal1.Omschrijving,
                FullName = klant.Contactpersoon,
                Street = klant.Straat,
                Housenumber = klant.Huisnummer,
                HousenumberAddon = klant.HuisnummerToevoeging,
                Adress = klant.Adres,
                Adress2  = klant.Adres2,
                ZipCode = klant.Postcode,
                City = klant.Woonplaats,
                BankAccountName = klant.NaamRekeninghouder,
                Code = klant.Code,
                Phone = klant.TelefoonThuis,
                Mobile = klant.TelefoonMobiel,
                Fax = klant.Fax,
                Email = klant.Email,
                VatNumber = klant.Btwnr,
                FreeField1 = klant.Vrijveld1,
                FreeField2 = klant.Vrijveld2,
                FreeField3 = klant.Vrijveld3,
                FreeField4 = klant.Vrijveld4,
                FreeField5 = klant.Vrijveld5,
                IBAN = klant.IBAN,
                BIC =klant.BIC,
                CustomerType = klant.KlantType ,
                Commission = klant.Provisie ,
                OwnUseDays = klant.AantalDagenEigengebruik ,
                OwnUseDiscount = klant.KortingEigengebruik ,
                Email2 = klant.Email2 ,
                IsDeleted = klant.IsDeleted, 
                OwnerCanSeeRevenue = klant.OmzetEigenaarTonen , 
                Title = klant.Aanhef, 
                Firstname = klant.Voornaam , 
                Lastname = klant.Achternaam ,
                MiddleName = klant.Tussenvoegsel ,
                Company = klant.Bedrijfsnaam, 
                CanMail = klant.Mailen ,
                Alert = klant.Alert , 
                NeedsPersonalData = klant.NeedsPersonalData ,
                CreatedOn = klant.CreatedOn , 
                Openid = klant.Openid , 
                EmailVerified = klant.EmailVerified , 
                EmailVerificationCode = klant.EmailVerificationCode ,             
            };
            return klantDto;

        }
    }
}
