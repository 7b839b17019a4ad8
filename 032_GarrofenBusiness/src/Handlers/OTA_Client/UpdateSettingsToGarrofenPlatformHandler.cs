/*
 * Sends park-level settings for every park to the Garrofen platform. Credentials come from the
 * first park that has both a login name and an API key filled in. The global age limits and
 * group-booking flag come from the first Instelling row. Each park is mapped with its features,
 * images and per-language texts into one ParkSettingsRequest.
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
    public class UpdateSettingsToGarrofenPlatformHandler : IHandleAsync<UpdateSettingsToGarrofenPlatformRequest>
    {
        Data.Interfaces.IUnitOfWork _unitOfWork;
        private readonly IGarrofenPlatformHelper garrofenPlatformHelper;

        public UpdateSettingsToGarrofenPlatformHandler(Data.Interfaces.IUnitOfWork unitOfWork, IGarrofenPlatformHelper GarrofenPlatformHelper)
        {
            this.garrofenPlatformHelper = GarrofenPlatformHelper;
            _unitOfWork = unitOfWork;
        }

        public async Task Handle(UpdateSettingsToGarrofenPlatformRequest message)
        {
            // The filter tests for null and empty strings only, so unlike the other OTA handlers a
            // whitespace-only login name or API key passes and is used for Init.
            var park = _unitOfWork.Park.FindWhere(p => p.GarrofenPlatformLoginName != null && p.GarrofenPlatformLoginName != ""
                                                       && p.GarrofenPlatformLoginAPIKey != null && p.GarrofenPlatformLoginAPIKey != "").FirstOrDefault();
            var settings = _unitOfWork.Instelling.AsNoTracking().FirstOrDefault();
            // When no park has both values set, nothing is sent.
            if (park == null) return;

            garrofenPlatformHelper.Init(park.GarrofenPlatformLoginName, park.GarrofenPlatformLoginAPIKey);

            // All parks are loaded and sent, not only the one whose credentials are used, and
            // their features, images and texts are loaded with them for the mapping below.
            var parks = _unitOfWork.Park.IncludeOptimizedByPath("ParkLand.Taal").IncludeOptimized(p => p.ParkAfbeelding).IncludeOptimizedByPath("ParkKenmerk.Kenmerk")
                .ToList();

            var parkSettingsRequest = new ParkSettingsRequest();

            foreach (var p in parks)
            {
                // settings is read without a null check, so an Instelling row must exist whenever
                // there is a park. Its age limits and BookPerGroup are copied unchanged into every
                // park's entry. Each ParkKenmerk becomes a feature named by its Kenmerk's Naam and
                // Groep, carrying the park's own Waarde.
                parkSettingsRequest.ParkSettingsList.Add(new ParkSettings
                {
                    BookPerGroup = settings.BoekenPerGroep,
                    MaxAgeBaby = settings.Baby,
                    MaxAgeChild = settings.Kind,
                    MaxAgeYouth = settings.Jongeren,
                    MinAgeSenior = settings.Senior,
                    ParkName = p.Name,
                    RecommendedSortOrder = p.RecommendedSortOrder,
                    ExternalID = p.ID.ToString(),
                    Groups = p.Groups,
                    ParkRating = p.ResortRating,
                    ParkFeatures = p.ParkKenmerk.Select(k => new ParkFeature
                    {
                        FeatureName = k.Kenmerk.Naam,
                        FeatureGroup = k.Kenmerk.Groep,
                        FeatureValue = k.Waarde
                    }).ToList(),
                    ParkImages = p.ParkAfbeelding.Select(f => new ParkImage
                    {
                        Description = f.Beschrijving,
                        Name = f.Naam,
                        ExternalID = f.ID.ToString(),
                        OrderNumber = f.OrderNumber
                    }).ToList(),
                    ParkTexts = p.ParkLand.Select(l => new ParkText
                    {
                        Description = l.Omschrijving,
                        Language = l.Taal.Omschrijving,
                        Location = l.ResortLocation,
                        Name = l.ResortName,
                        ShortDescription = l.KorteOmschrijving,
                        Usp = l.OnlineOmschrijving,
                        BookingInfo = l.BoekingsInfo
                    }).ToList()
                });
            }

            await garrofenPlatformHelper.ParkSettings(parkSettingsRequest);
        }
    }
}
