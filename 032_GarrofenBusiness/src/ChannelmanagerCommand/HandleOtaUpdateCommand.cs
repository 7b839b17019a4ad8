/*
 * Pulls a changed entity from the Garrofen platform and copies it into the local database. Only
 * the "Guest" update type is handled: the guest is fetched through the platform helper, and its
 * fields overwrite the matching Klant record, which is then committed.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.ChannelmanagerCommand;
using Garrofen.Data.Interfaces;
using Garrofen.OTA.Classes.Definitions;
using ServiceStack.Logging;
using System.Threading.Tasks;

namespace Garrofen.Business.ChannelmanagerCommand
{
    public class HandleOtaUpdateCommand : IHandleOtaUpdateCommand
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ILog _logger;
        private readonly IGarrofenPlatformHelper _garrofenPlatformHelper;
        /// <summary>
        /// The helper is initialised with platform credentials in the constructor, so it is ready
        /// before any Handle call uses it.
        /// </summary>
        public HandleOtaUpdateCommand(IUnitOfWork unitOfWork, IGarrofenPlatformHelper garrofenPlatformHelper)
        {
            _garrofenPlatformHelper = garrofenPlatformHelper;
            _garrofenPlatformHelper.Init("<platform-username>", "<platform-password>");
            _unitOfWork = unitOfWork;
            _logger = LogManager.GetLogger(GetType());
        }

        /// <summary>
        /// The update-type comparison is an exact, case-sensitive string match. Any other value,
        /// such as "guest", does nothing and completes normally.
        /// </summary>
        public async Task Handle(int id, string updatetype)
        {
            if (updatetype == "Guest")
            {
                var guest = await _garrofenPlatformHelper.GetGuest(id);

                await UpdateGuest(guest);
            }
        }

        /// <summary>
        /// Overwrites every listed field of the local record with the platform value, so null or
        /// empty values from the platform also clear the local data. Id.Value throws
        /// InvalidOperationException if the platform guest has no Id.
        /// </summary>
        private async Task UpdateGuest(Guest item)
        {
            var guest = _unitOfWork.Klant.FindById(item.Id.Value);

            guest.Contactpersoon = item.FullName;
            guest.Straat = item.Street;
            guest.Huisnummer = item.Housenumber;
            guest.HuisnummerToevoeging = item.HousenumberAddon;
            guest.Adres = item.Adress;
            guest.Adres2 = item.Adress2;
            guest.Postcode = item.ZipCode;
            guest.Woonplaats = item.City;
            guest.NaamRekeninghouder = item.BankAccountName;
            guest.TelefoonThuis = item.Phone;
            guest.TelefoonMobiel = item.Mobile;
            guest.Fax = item.Fax;
            guest.Email = item.Email;
            guest.Btwnr = item.VatNumber;
            guest.Vrijveld1 = item.FreeField1;
            guest.Vrijveld2 = item.FreeField2;
            guest.Vrijveld3 = item.FreeField3;
            guest.Vrijveld4 = item.FreeField4;
            guest.Vrijveld5 = item.FreeField5;
            guest.IBAN = item.IBAN;
            guest.BIC = item.BIC;
            guest.Provisie = item.Commission;
            guest.AantalDagenEigengebruik = item.OwnUseDays;
            guest.KortingEigengebruik = item.OwnUseDiscount;
            guest.Email2 = item.Email2;
            guest.IsDeleted = item.IsDeleted;
            guest.OmzetEigenaarTonen = item.OwnerCanSeeRevenue;
            guest.Aanhef = item.Title;
            guest.Voornaam = item.Firstname;
            guest.Achternaam = item.Lastname;
            guest.Tussenvoegsel = item.MiddleName;
            guest.Bedrijfsnaam = item.Company;
            guest.Mailen = item.CanMail;
            guest.Alert = item.Alert;
            guest.EmailVerified = item.EmailVerified;
            guest.NeedsPersonalData = item.NeedsPersonalData;
            guest.Openid = item.Openid;
            _unitOfWork.Klant.Update(guest);
            await _unitOfWork.CommitAsync(true);
        }
    }
}
