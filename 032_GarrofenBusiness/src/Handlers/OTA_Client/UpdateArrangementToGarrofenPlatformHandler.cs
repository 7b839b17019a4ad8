/*
 * Pushes selected arrangements to the Garrofen platform. UpdateIDs from the request choose
 * Arrangement rows, which are mapped with their per-language texts into OTA Arrangement objects
 * and sent together in one ArrangementsRequest. Sending depends on the first park having a login
 * name and API key, which initialise the helper before Arrangements is awaited.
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

namespace Garrofen.Business.Handlers.OTA_Client
{
    public class UpdateArrangementToGarrofenPlatformHandler : IHandleAsync<UpdateArrangementToGarrofenPlatformRequest>
    {
        Data.Interfaces.IUnitOfWork _unitOfWork;
        private readonly IGarrofenPlatformHelper garrofenPlatformHelper;

        public UpdateArrangementToGarrofenPlatformHandler(Data.Interfaces.IUnitOfWork unitOfWork, IGarrofenPlatformHelper GarrofenPlatformHelper)
        {
            this.garrofenPlatformHelper = GarrofenPlatformHelper;
            _unitOfWork = unitOfWork;
        }

        public async Task Handle(UpdateArrangementToGarrofenPlatformRequest message)
        {
            var park = _unitOfWork.Park.AsNoTracking().FirstOrDefault();

            // Only rows whose ID appears among these UpdateIDs are loaded, and ids with no
            // matching row are silently skipped.
            var ids = message.UpdateChannel.Select(u => u.UpdateID);

            // Descriptions come from ArrangementLand, and each one's language is reached through
            // Taal1, so that path is loaded with the rows.
            var arrangements = _unitOfWork.Arrangement.IncludeOptimizedByPath("ArrangementLand.Taal1")
                .Where(a => ids.Contains(a.ID)).ToList();
            // Without a park, or with a blank login name or API key, the handler returns before
            // the helper is touched and sends nothing.
            if (park == null || string.IsNullOrWhiteSpace(park.GarrofenPlatformLoginName) || string.IsNullOrWhiteSpace(park.GarrofenPlatformLoginAPIKey)) return;

            garrofenPlatformHelper.Init(park.GarrofenPlatformLoginName, park.GarrofenPlatformLoginAPIKey);

            var arrangementsRequest = new Garrofen.OTA.Classes.ArrangementsRequest();

            // IsFixedPrice is true only when PriceType is Vaste_prijs, and any other price type is
            // sent as false. Each ArrangementLand row becomes one description whose LanguageId is
            // the language's Omschrijving text.
            foreach (var arrangement in arrangements)
            {
                // The full name is needed because Arrangement would otherwise resolve to the data
                // model type from Garrofen.Data.Models.
                var product = new Garrofen.OTA.Classes.Definitions.Arrangement
                {
                    Name = arrangement.Naam,
                    Id = arrangement.ID.ToString(),
                    ArrivalFrom = arrangement.AankomstVanaf,
                    ArrivalUntil = arrangement.AankomstTotEnMet,
                    IsAccommodationIncluded = arrangement.IsAccommodationIncluded,
                    BookFrom = arrangement.BoekVanaf,
                    BookUntil = arrangement.BoekTotEnMet,
                    DateChanged = arrangement.DatumtijdLaatstGewijzigd,
                    Discount = arrangement.KortingHuur,
                    EnabledDays = arrangement.Actiefdagen,
                    IsDeleted = arrangement.IsDeleted,
                    IsFixedPrice = arrangement.PriceType == Data.Models.PriceType.Vaste_prijs,
                    MaxNights = arrangement.MaxAantalNachten,
                    MinNights = arrangement.MinAantalNachten,
                    NumberOfPersons = arrangement.AantalPersonen,
                    Price = arrangement.PrijsArrangement,
                    Descriptions = arrangement.ArrangementLand.Select(ao => new ArrangementDescription
                    {
                        Description = ao.Omschrijving,
                        LanguageId = ao.Taal1.Omschrijving
                    }).ToList()
                };

                arrangementsRequest.Arrangements.Add(product);
            }

            // One call carries the whole batch, and an empty list is still sent when no ids
            // matched.
            await garrofenPlatformHelper.Arrangements(arrangementsRequest);
        }
    }
}
