/*
 * Pushes selected reservation groups to the Garrofen platform. After the first park's credentials
 * initialise the helper, ReserveringGroep rows chosen by UpdateID are mapped into OTA Group
 * objects with per-language names and sent in one GroupsRequest.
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
    public class UpdateGroupToGarrofenPlatformHandler : IHandleAsync<UpdateGroupToGarrofenPlatformRequest>
    {
        Data.Interfaces.IUnitOfWork _unitOfWork;
        private readonly IGarrofenPlatformHelper garrofenPlatformHelper;

        public UpdateGroupToGarrofenPlatformHandler(Data.Interfaces.IUnitOfWork unitOfWork, IGarrofenPlatformHelper GarrofenPlatformHelper)
        {
            this.garrofenPlatformHelper = GarrofenPlatformHelper;
            _unitOfWork = unitOfWork;
        }

        public async Task Handle(UpdateGroupToGarrofenPlatformRequest message)
        {
            var park = _unitOfWork.Park.AsNoTracking().FirstOrDefault();
            // A missing park or blank credentials end the call before any groups are read or sent.
            if (park == null || string.IsNullOrWhiteSpace(park.GarrofenPlatformLoginName) || string.IsNullOrWhiteSpace(park.GarrofenPlatformLoginAPIKey)) return;

            garrofenPlatformHelper.Init(park.GarrofenPlatformLoginName, park.GarrofenPlatformLoginAPIKey);

            // Ids without a matching row are skipped.
            var ids = message.UpdateChannel.Select(u => u.UpdateID);

            var groups = _unitOfWork.ReserveringGroep.IncludeOptimizedByPath("Omschrijvingen.Taal")
                .Where(k => ids.Contains(k.ID)).ToList();

            var groupsRequest = new GroupsRequest();

            foreach (var group in groups)
            {
                // The platform Id is the row ID as a string. Group descriptions take the Naam of
                // each Omschrijvingen entry, with the language's Omschrijving text as LanguageId.
                var product = new Group
                {
                    Id = group.ID.ToString(),
                    Name = group.Naam,
                    SortNumber = group.SortNumber,
                    GroupDescriptions = group.Omschrijvingen.Select(ko => new GroupDescription
                    {
                        Description = ko.Naam,
                        LanguageId = ko.Taal.Omschrijving
                    }).ToList()
                };

                groupsRequest.Groups.Add(product);
            }

            // One call sends the whole batch, which holds no groups when nothing matched.
            await garrofenPlatformHelper.Groups(groupsRequest);
        }
    }
}
