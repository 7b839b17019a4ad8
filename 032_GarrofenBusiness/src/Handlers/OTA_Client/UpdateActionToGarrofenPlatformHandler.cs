/*
 * Pushes selected discount actions to the Garrofen platform. The ids carried in the request's
 * UpdateChannel pick Actie rows, and each row is mapped into an OTA Action with its discount
 * period and per-language descriptions. The whole batch goes out in one ActionsRequest. The helper
 * must be initialised with the first park's login name and API key before Actions is awaited, and
 * without usable credentials nothing is sent.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.Requests.OTA_Client;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.OTA.Classes;
using Garrofen.OTA.Classes.Definitions;
using System.Linq;
using System.Threading.Tasks;
using Action = Garrofen.OTA.Classes.Definitions.Action;

namespace Garrofen.Business.Handlers.OTA_Client
{
    public class UpdateActionToGarrofenPlatformHandler : IHandleAsync<UpdateActionToGarrofenPlatformRequest>
    {
        Data.Interfaces.IUnitOfWork _unitOfWork;
        private readonly IGarrofenPlatformHelper garrofenPlatformHelper;

        public UpdateActionToGarrofenPlatformHandler(Data.Interfaces.IUnitOfWork unitOfWork, IGarrofenPlatformHelper garrofenPlatformHelper)
        {
            this.garrofenPlatformHelper = garrofenPlatformHelper;
            _unitOfWork = unitOfWork;
        }

        public async Task Handle(UpdateActionToGarrofenPlatformRequest message)
        {
            // Only the first park row is read, and its credentials decide whether the batch is
            // sent and as whom.
            var park = _unitOfWork.Park.AsNoTracking().FirstOrDefault();

            // Duplicate UpdateIDs are harmless, since the filter below matches each Actie row at
            // most once.
            var ids = message.UpdateChannel.Select(u => u.UpdateID).ToList();
            var actions = _unitOfWork.Actie.IncludeOptimized(a => a.Kortingperiode1).IncludeOptimizedByPath("ActieOmschrijving.Taal")
                .Where(a => ids.Contains(a.ID)).ToList();
            // A missing park, or a blank or whitespace-only login name or API key, ends the
            // handler quietly with nothing sent and no error.
            if (park == null || string.IsNullOrWhiteSpace(park.GarrofenPlatformLoginName) || string.IsNullOrWhiteSpace(park.GarrofenPlatformLoginAPIKey)) return;

            garrofenPlatformHelper.Init(park.GarrofenPlatformLoginName, park.GarrofenPlatformLoginAPIKey);

            var actionsRequest = new ActionsRequest();

            foreach (var action in actions)
            {
                // Action here is the OTA definition type named by the alias, not System.Action.
                // Kortingperiode1 is read without a null check, so every selected action needs its
                // discount period loaded. IsFixedPrice is true for any nonzero Regelnummer: 0
                // gives false and 3 gives true.
                var product = new Action
                {
                    Name = action.Naam,
                    Id = action.ID.ToString(),
                    ActiveDays = action.Actiefdagen,
                    ActiveFrom = action.ActieVanaf,
                    ActiveUntil = action.ActieTotEnMet,
                    MaxDaysBeforeArrival = action.AantalNachtenVoorAankomst,
                    MinDaysBeforeArrival = action.MinAantalNachtenVoorAankomst,
                    CanCombine = action.MagCombineren,
                    CouponCode = action.CouponCode,
                    CouponCodeRequired = action.CouponCodeVereist,
                    DateChanged = action.DatumtijdLaatstGewijzigd,
                    IsDeleted = action.IsDeleted,
                    IsDiscount = action.IsKorting,
                    Kind = action.Soort,
                    MaxNights = action.MaxAantalNachten,
                    MinNights = action.MinAantalNachten,
                    Optional = action.Optioneel,
                    ScaleCumulative = action.StaffelCumulatief,
                    Value = action.Waarde,
                    ValueKind = action.WaardeSoort,
                    DiscountPeriod = new DiscountPeriod
                    {
                        From = action.Kortingperiode1.Vanaf,
                        Until = action.Kortingperiode1.TotEnMet,
                        IsFixedPrice = action.Kortingperiode1.Regelnummer != 0,
                        PercentageDiscount = action.Kortingperiode1.Percentage
                    },
                    Descriptions = action.ActieOmschrijving.Select(ao => new ActionDescription
                    {
                        Description = ao.Omschrijving,
                        LanguageId = ao.Taal.Omschrijving
                    }).ToList()
                };

                actionsRequest.Actions.Add(product);
            }

            // The request is sent even when no ids matched, and then its Actions list is empty.
            await garrofenPlatformHelper.Actions(actionsRequest);
        }
    }
}
