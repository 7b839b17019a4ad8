/*
 * Syncs booking prices to the Garrofen platform in one of two modes, chosen by the message. Handle
 * reads the credentials from the first park row, returns early if either is blank, and otherwise
 * initialises the helper. A message whose only UpdateID is 0 sends the full list of current
 * BookingPrice IDs to RemoveNonExistingPrices. Any other message loads the listed prices and sends
 * them, copied field by field, in one PricesRequest.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.Requests.OTA_Client;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.OTA.Classes;
using Garrofen.OTA.Classes.Definitions;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Handlers.OTA_Client
{
    public class UpdatePriceToGarrofenPlatformHandler : IHandleAsync<UpdatePriceToGarrofenPlatformRequest>
    {
        IUnitOfWork _unitOfWork;
        private readonly IGarrofenPlatformHelper garrofenPlatformHelper;

        public UpdatePriceToGarrofenPlatformHandler(IUnitOfWork unitOfWork, IGarrofenPlatformHelper garrofenPlatformHelper)
        {
            this.garrofenPlatformHelper = garrofenPlatformHelper;
            _unitOfWork = unitOfWork;
        }

        public async Task Handle(UpdatePriceToGarrofenPlatformRequest message)
        {
            var park = _unitOfWork.Park.AsNoTracking().FirstOrDefault();

            var ids = message.UpdateChannel.Select(u => u.UpdateID).ToList();
            if (string.IsNullOrWhiteSpace(park.GarrofenPlatformLoginName) || string.IsNullOrWhiteSpace(park.GarrofenPlatformLoginAPIKey))
            {
                return;
            }

            garrofenPlatformHelper.Init(park.GarrofenPlatformLoginName, park.GarrofenPlatformLoginAPIKey);

            // The sentinel needs exactly one entry equal to 0. A list [0] takes this branch, while
            // [0, 12] or [0, 0] falls through and is treated as ordinary IDs.
            if (ids.Count == 1 && ids[0] == 0)
            {
                // Only IDs are projected, so the query returns every BookingPrice ID without
                // loading whole rows.
                var possibleIds = _unitOfWork.BookingPrice.AsNoTracking().Select(b => b.ID).ToList();

                await garrofenPlatformHelper.RemoveNonExistingPrices(new RemoveNonExistingPricesRequest() { Prices = possibleIds });
                return;
            }

            // No related rows are included here, because the mapping below reads only properties
            // of the price row itself.
            var prices = _unitOfWork.BookingPrice.AsNoTracking().Where(a => ids.Contains(a.ID)).ToList();
            var request = new PricesRequest();


            foreach (var p in prices)
            {
                // ExternID and ID both receive the local row ID.
                var price = new BookingPrice()
                {
                    AccommodationID = p.AccommodationID,
                    ArrangementID = p.ArrangementID,
                    ArrivalDate = p.ArrivalDate,
                    PossibleActionIds = p.PossibleActionIds,
                    PossibleArrangementIds = p.PossibleArrangementIds,
                    UsedPriceActions = p.UsedPriceActions,
                    DatumtijdLaatstGewijzigd = p.DatumtijdLaatstGewijzigd,
                    SingleStay = p.SingleStay,
                    StandardStay = p.StandardStay,
                    ExtraSenior = p.ExtraSenior,
                    QuadStay = p.QuadStay,
                    DepartureDate = p.DepartureDate,
                    ExternID = p.ID,
                    ExtraBaby = p.ExtraBaby,
                    ExtraChild = p.ExtraChild,
                    ExtraPerson = p.ExtraPerson,
                    GroupID = p.GroupID,
                    IsDeleted = p.IsDeleted,
                    ID = p.ID,
                    IsPricePerPerson = p.IsPricePerPerson,
                    NoDiscounts = p.NoDiscounts,
                    ParkID = p.ParkID,
                    TripleStay = p.TripleStay,
                    UsedPriceDiscounts = p.UsedPriceDiscounts,
                    AmountAvailable = p.AmountAvailable
                };
                request.Prices.Add(price);
            }

            // All listed prices are sent in one call, and when nothing matches, the request is
            // sent empty.
            await garrofenPlatformHelper.Prices(request);
        }
    }
}
