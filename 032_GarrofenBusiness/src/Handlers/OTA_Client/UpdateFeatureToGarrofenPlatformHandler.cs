/*
 * Pushes selected accommodation features to the Garrofen platform. The first park's credentials
 * are checked and used to initialise the helper before any Kenmerk rows are loaded. The rows
 * picked by UpdateIDs are then mapped into AccommodationFeature objects with their per-language
 * descriptions, and one FeaturesRequest is sent.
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
    public class UpdateFeatureToGarrofenPlatformHandler : IHandleAsync<UpdateFeatureToGarrofenPlatformRequest>
    {
        Data.Interfaces.IUnitOfWork _unitOfWork;
        private readonly IGarrofenPlatformHelper garrofenPlatformHelper;

        public UpdateFeatureToGarrofenPlatformHandler(Data.Interfaces.IUnitOfWork unitOfWork, IGarrofenPlatformHelper GarrofenPlatformHelper)
        {
            this.garrofenPlatformHelper = GarrofenPlatformHelper;
            _unitOfWork = unitOfWork;
        }

        public async Task Handle(UpdateFeatureToGarrofenPlatformRequest message)
        {
            var park = _unitOfWork.Park.AsNoTracking().FirstOrDefault();
            // No park, or a blank login name or API key, stops here before the database is queried
            // for features.
            if (park == null || string.IsNullOrWhiteSpace(park.GarrofenPlatformLoginName) || string.IsNullOrWhiteSpace(park.GarrofenPlatformLoginAPIKey)) return;

            garrofenPlatformHelper.Init(park.GarrofenPlatformLoginName, park.GarrofenPlatformLoginAPIKey);

            // UpdateIDs select features by row ID, even though the Id sent out is the
            // name-and-group key.
            var ids = message.UpdateChannel.Select(u => u.UpdateID);

            var features = _unitOfWork.Kenmerk.IncludeOptimizedByPath("KenmerkOmschrijving.Taal")
                .Where(k => ids.Contains(k.ID)).ToList();

            var featuresRequest = new FeaturesRequest();

            foreach (var feature in features)
            {
                // The platform Id is built from name and group rather than the row ID: Naam "Pool"
                // and Groep "Outdoor" give "Pool.Outdoor", so two rows sharing both values produce
                // the same Id. DescriptionLong is filled from each description's Groep field.
                var product = new AccommodationFeature
                {
                    Id = feature.Naam + "." + feature.Groep,
                    Name = feature.Naam,
                    DefaultValue = feature.DefaultWaarde,
                    Group = feature.Groep,
                    IsObject = feature.IsObject,
                    Kind = feature.Soort,
                    OnlyOffline = feature.OnlyOffline,
                    OrderNumber = feature.Regelnummer,
                    Priority = feature.Priority,
                    Sort = feature.Sortering,
                    IsParkFeature = feature.IsParkFeature,
                    UseForFilter = feature.UseForFilter,
                    KenmerkOmschrijving = feature.KenmerkOmschrijving.Select(ko => new FeatureDescription
                    {
                        Description = ko.Omschrijving,
                        DescriptionLong = ko.Groep,
                        LanguageId = ko.Taal.Omschrijving
                    }).ToList()
                };

                featuresRequest.Features.Add(product);
            }

            // The batch is sent as one call, and it is empty if no UpdateID matched a feature.
            await garrofenPlatformHelper.Features(featuresRequest);
        }
    }
}
