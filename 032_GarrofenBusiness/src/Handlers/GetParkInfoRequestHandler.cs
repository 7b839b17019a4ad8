/*
 * Builds the park descriptions returned to callers, either for the parks tied to one platform key
 * or for every park in the unit of work. Handle loads parks with their texts, features and images,
 * then reads OTA access rows, the first online settings user name and, only when a key is given,
 * the matching reservation groups. It projects each park into a ParkInfo whose logo and image URLs
 * are built from either that user name or an OTA login name. With a key, URL lookups go through
 * the park whose ExternalID ends in ".1" and shares the same login name. When the unit of work
 * reports one specific database name and no key is given, the result is empty.
 */
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;

using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

using ServiceStack.Logging;

using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// Answers a GetParkInfoRequest with a list of ParkInfo and keeps no state between calls apart
    /// from the injected unit of work.
    /// </summary>
    public class GetParkInfoRequestHandler : IHandleAsync<GetParkInfoRequest, List<ParkInfo>>
    {
        private readonly ILog _logger;
        /// <summary>
        /// Serves every query in this handler: parks, OTA access, online settings and reservation
        /// groups, plus the database name checked in Handle.
        /// </summary>
        private readonly IUnitOfWork _UnitOfWork;

        public GetParkInfoRequestHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            // GetType() returns the concrete runtime type, so a subclass would log under its own
            // name.
            _logger = LogManager.GetLogger(GetType());
        }

        /// <summary>
        /// A blank key (null, empty or whitespace) selects the all-parks path. A non-blank key
        /// keeps only parks whose API key equals it, and it also enables group lookups and
        /// OTA-based URLs. Parks are loaded before the database-name check, so that query still
        /// runs when its result is then discarded.
        /// </summary>
        public async Task<List<ParkInfo>> Handle(GetParkInfoRequest message)
        {
            // Filled by one of the two queries below. Both materialize to a list, so every later
            // step works in memory.
            List<Park> parkInfos;
            // IncludeOptimized loads ParkLand, ParkKenmerk and ParkAfbeelding together with the
            // parks, so the projection below reads these collections from the loaded entities.
            if (!string.IsNullOrWhiteSpace(message.PlatformKey))
            {
                //if the user uses the platform key to get the parkinfo load only based on the platformkey
                parkInfos = await _UnitOfWork.Park
                    .IncludeOptimized(p => p.ParkLand)
                    .IncludeOptimized(p => p.ParkKenmerk)
                    .IncludeOptimized(p => p.ParkAfbeelding)
                    .Where(p => p.GarrofenPlatformLoginAPIKey == message.PlatformKey)
                    .ToListAsync();
            }
            else
            {
                //if the park can be accesed via the garrofen api load all parks
                parkInfos = await _UnitOfWork.Park
                    .IncludeOptimized(p => p.ParkLand)
                    .IncludeOptimized(p => p.ParkKenmerk)
                    .IncludeOptimized(p => p.ParkAfbeelding)
                    .ToListAsync();
            }

            //the garrofen platform database only returns parks when a platform key is passed
            if (_UnitOfWork.DatabaseName == "bookzoplatform" && string.IsNullOrWhiteSpace(message.PlatformKey))
            {
                // Returned before any OTA, settings or group query runs.
                return new List<ParkInfo>();
            }

            // Keyed by ParkID, and ToDictionaryAsync throws if two access rows share a ParkID.
            // parkKeys below is keyed by login name, so two ".1" parks with the same login name,
            // or one with a null login name, make ToDictionary throw. With a key, each URL
            // resolves loginName to the ".1" park's ID and then to otaAccess; a missing entry at
            // either step raises KeyNotFoundException.
            var otaAccess = await _UnitOfWork.OTA_Access.FindAll().ToDictionaryAsync(a => a.ParkID);

            //get the parkinfos based on the park .1 because these are needed to look up the login names of the platform
            var parkKeys = parkInfos
                .Where(p => p.ExternalID != null && p.ExternalID.EndsWith(".1"))   // Only .1-endpoints
                .Select(p => new
                {
                    ParkName = p.Name,
                    GarrofenPlatformLoginName = p.GarrofenPlatformLoginName,
                    ID = p.ID,
                })
                .ToDictionary(k => k.GarrofenPlatformLoginName);

            //in portal's login name is stored as account name
            var accountName = await _UnitOfWork.InstellingenOnline.AsNoTracking().Select(i => i.Gebruikersnaam).FirstOrDefaultAsync();

             // Without a key this list stays empty, so no group table read happens and every
             // PlatfromGroupIds below is empty. With a key, the groups come from
             // GetPlatformGroupsForParksWithGroupIds over the same loaded parks.
             List<ReserveringGroep> platformGroupsForParksWithGroupIds = string.IsNullOrWhiteSpace(message.PlatformKey) ? new List<ReserveringGroep>() : await GetPlatformGroupsForParksWithGroupIds(parkInfos);            

            //do the query with linq to objects because this allows the IEnumerable extension to work 
            var parks = parkInfos.Select(parkInfo =>
            {

                //split the park groups on komma and clean up the values
                    var groups = parkInfo.Groups != null ? parkInfo.Groups.Replace(" ", "") : "";
                    // Example: Groups " 4, 7" becomes "4,7" and then ["4","7"]. Null or all-space
                    // Groups give an empty array rather than [""].
                    string[] groupIds = groups.Length > 0 ? groups.Split(',') : new string[0];
                    // Compared for equality with each group's ParkID in the PlatfromGroupIds
                    // filter below.
                    int? masterParkId;
                    // Without a key the group list is empty, so no master id is needed.
                    if (string.IsNullOrWhiteSpace(message.PlatformKey))
                    {
                        masterParkId = null;
                    }
                    else
                    {
                        // The master id is the part of ExternalID before the first dot, so "12.3"
                        // gives 12. ExternalID must be non-null here because Split is called on it
                        // directly. A non-numeric prefix gives null instead of throwing.
                        if (!int.TryParse(parkInfo.ExternalID.Split('.').First(), out int parsedMasterParkId))
                        {
                            masterParkId = null;
                        }
                        else
                        {
                            masterParkId = parsedMasterParkId;
                        }
                    }




                    // ParkID: without a key and with a non-blank ExternalID, ExternalID itself is
                    // parsed, so it must be a plain integer such as "12", and "12.3" throws
                    // FormatException. Otherwise the park's own ID is used. ParkLogo: the path
                    // segment is the settings user name without a key, else the OTA login name.
                    // The file suffix is the park ID without a key, else the text after the first
                    // dot of ExternalID, so "12.3" gives parklogo3.jpg.
                    return new ParkInfo()
                    {
                        ParkID = string.IsNullOrWhiteSpace(message.PlatformKey) && !string.IsNullOrWhiteSpace(parkInfo.ExternalID) ? int.Parse(parkInfo.ExternalID) : parkInfo.ID,
                        Name = parkInfo.Name,
                        MaxAgeBaby = parkInfo.MaxAgeBaby,
                        MaxAgeChild = parkInfo.MaxAgeChild,
                        MaxAgeYouth = parkInfo.MaxAgeYouth,
                        MinAgeSenior = parkInfo.MinAgeSenior,
                        BookPerGroup = parkInfo.BookPerGroup,
                        ParkRating = parkInfo.ResortRating,
                        RecommendedSortOrder = parkInfo.RecommendedSortOrder,
                        Groups = groupIds,
                        PlatfromGroupIds = platformGroupsForParksWithGroupIds.Where(x => x.ParkID == masterParkId && groupIds.Contains(x.ExternID)).Select(x => x.ID),
                        ParkApiKey = parkInfo.GarrofenPlatformLoginName,
                        //note that the endpoints will only give the park logos that can be accessed via the platformkey
                        //for the bookzoplatform and optionally the garrofen api when no platform key is passed
                        //this will prevent the wrong parks and park logo's be shown on the cruisepages and booking pages for the other webservices

                        ParkLogo = "https://cdn.parkmedia.example/" +
                                   ((message.PlatformKey == null || message.PlatformKey == "") ? accountName : otaAccess[parkKeys[parkInfo.GarrofenPlatformLoginName].ID].LoginName) +
                                   "/parklogo" +
                                   ((message.PlatformKey == null || message.PlatformKey == "")
                                     ? parkInfo.ID.ToString()
                                     : parkInfo.ExternalID.Substring(parkInfo.ExternalID.IndexOf(".") + 1).ToString()) +
                                ".jpg" 
                                   ,
                        ParkImages = parkInfo.ParkAfbeelding.OrderBy(x => x.OrderNumber).Select(parkAfbeelding => new ParkImage()
                        {
                            Name = parkAfbeelding.Naam,
                            Order = parkAfbeelding.OrderNumber,
                            Description = parkAfbeelding.Beschrijving,
                            Image1400 = "https://cdn.parkmedia.example/" +
                                        ((message.PlatformKey == null || message.PlatformKey == "")
                                          ? accountName
                                          : otaAccess[parkKeys[parkInfo.GarrofenPlatformLoginName].ID].LoginName) +
                                        "/parkAfbeelding" +
                                        ((message.PlatformKey == null || message.PlatformKey == "")
                                          ? parkAfbeelding.ID.ToString()
                                          : parkAfbeelding.ExternalID.ToString()) +
                                        "_1400.jpg"
                                        ,
                            Image800 = "https://cdn.parkmedia.example/" +
                                        ((message.PlatformKey == null || message.PlatformKey == "")
                                          ? accountName
                                          : otaAccess[parkKeys[parkInfo.GarrofenPlatformLoginName].ID].LoginName) +
                                        "/parkAfbeelding" +
                                        ((message.PlatformKey == null || message.PlatformKey == "")
                                          ? parkAfbeelding.ID.ToString()
                                          : parkAfbeelding.ExternalID.ToString()) +
                                        "_800.jpg"
                                        ,
                            Image400 = "https://cdn.parkmedia.example/" +
                                        ((message.PlatformKey == null || message.PlatformKey == "")
                                          ? accountName
                                          : otaAccess[parkKeys[parkInfo.GarrofenPlatformLoginName].ID].LoginName) +
                                        "/parkAfbeelding" +
                                        ((message.PlatformKey == null || message.PlatformKey == "")
                                          ? parkAfbeelding.ID.ToString()
                                          : parkAfbeelding.ExternalID.ToString()) +
                                        "_400.jpg"
                                        ,
                            Image200 = "https://cdn.parkmedia.example/" +
                                        ((message.PlatformKey == null || message.PlatformKey == "")
                                          ? accountName
                                          : otaAccess[parkKeys[parkInfo.GarrofenPlatformLoginName].ID].LoginName) +
                                        "/parkAfbeelding" +
                                        ((message.PlatformKey == null || message.PlatformKey == "")
                                          ? parkAfbeelding.ID.ToString()
                                          : parkAfbeelding.ExternalID.ToString()) +
                                        "_200.jpg"
                                        ,
                            ImageWebp2000 = "https://cdn.parkmedia.example/" +
                                        ((message.PlatformKey == null || message.PlatformKey == "")
                                          ? accountName
                                          : otaAccess[parkKeys[parkInfo.GarrofenPlatformLoginName].ID].LoginName) +
                                        "/parkAfbeelding" +
                                        ((message.PlatformKey == null || message.PlatformKey == "")
                                          ? parkAfbeelding.ID.ToString()
                                          : parkAfbeelding.ExternalID.ToString()) +
                                        "_2000.webp"
                                        ,
                            ImageWebp1400 = "https://cdn.parkmedia.example/" +
                                        ((message.PlatformKey == null || message.PlatformKey == "")
                                          ? accountName
                                          : otaAccess[parkKeys[parkInfo.GarrofenPlatformLoginName].ID].LoginName) +
                                        "/parkAfbeelding" +
                                        ((message.PlatformKey == null || message.PlatformKey == "")
                                          ? parkAfbeelding.ID.ToString()
                                          : parkAfbeelding.ExternalID.ToString()) +
                                        "_1400.webp"
                                        ,
                            ImageWebp800 = "https://cdn.parkmedia.example/" +
                                        ((message.PlatformKey == null || message.PlatformKey == "")
                                          ? accountName
                                          : otaAccess[parkKeys[parkInfo.GarrofenPlatformLoginName].ID].LoginName) +
                                        "/parkAfbeelding" +
                                        ((message.PlatformKey == null || message.PlatformKey == "")
                                          ? parkAfbeelding.ID.ToString()
                                          : parkAfbeelding.ExternalID.ToString()) +
                                        "_800.webp"
                                        ,
                            ImageWebp400 = "https://cdn.parkmedia.example/" +
                                        ((message.PlatformKey == null || message.PlatformKey == "")
                                          ? accountName
                                          : otaAccess[parkKeys[parkInfo.GarrofenPlatformLoginName].ID].LoginName) +
                                        "/parkAfbeelding" +
                                        ((message.PlatformKey == null || message.PlatformKey == "")
                                          ? parkAfbeelding.ID.ToString()
                                          : parkAfbeelding.ExternalID.ToString()) +
                                        "_400.webp"
                                        ,
                            ImageWebp200 = "https://cdn.parkmedia.example/" +
                                        ((message.PlatformKey == null || message.PlatformKey == "")
                                          ? accountName
                                          : otaAccess[parkKeys[parkInfo.GarrofenPlatformLoginName].ID].LoginName) +
                                        "/parkAfbeelding" +
                                        ((message.PlatformKey == null || message.PlatformKey == "")
                                          ? parkAfbeelding.ID.ToString()
                                          : parkAfbeelding.ExternalID.ToString()) +
                                        "_200.webp"
                        }),

                        ParkFeatures = parkInfo.ParkKenmerk.Select(parkKenmerk => new ParkFeature()
                        {
                            FeatureId = parkKenmerk.KenmerkID,
                            FeatureValue = parkKenmerk.Waarde
                        }),

                        ParkTexts = parkInfo.ParkLand.Select(parkLand => new ParkText()
                        {
                            LanguageId = parkLand.TaalId,
                            ShortDescription = parkLand.KorteOmschrijving,
                            Usp = parkLand.OnlineOmschrijving,
                            Description = parkLand.Omschrijving,
                            Location = parkLand.ResortLocation,
                            Name = parkLand.ResortName,
                            BookingInfo = parkLand.BoekingsInfo
                        }),
                    };

                });

                // ToList runs the outer projection, so ParkID, masterParkId and ParkLogo are
                // computed here, and any parse or dictionary failure in them surfaces at this
                // point. PlatfromGroupIds, ParkImages, ParkFeatures and ParkTexts stay deferred
                // Select queries, so their image URL lookups run only when a consumer enumerates
                // them.
                var parkInfosWithSortedImages = parks.ToList();

                // Each image gets nine URLs built from the same prefix and ID choice: the image ID
                // without a key, or the image ExternalID with one. The URLs differ only in the
                // size suffix and in the jpg or webp extension.
                foreach (var parkInfo in parkInfosWithSortedImages)
                {
                    // Wraps the deferred image query in a further sort on Order, which carries the
                    // same OrderNumber values used in the projection. OrderBy is stable, so images
                    // with equal order keep their earlier sequence.
                    parkInfo.ParkImages = parkInfo.ParkImages.OrderBy(p=>p.Order);
                }

                // Callers receive materialized ParkInfo objects whose nested collections are still
                // evaluated lazily against the captured dictionaries and account name.
                return parkInfosWithSortedImages;


        }

        /// <summary>
        /// Retrieves a list of platform groups for parks that are linked via their group IDs.
        /// </summary>
        /// <param name="parkInfos">List of parks, including their master park ID and group IDs.</param>
        /// <returns>The list of matching ReserveringGroep objects.</returns>
        private async Task<List<ReserveringGroep>> GetPlatformGroupsForParksWithGroupIds(List<Park> parkInfos)
        {

            // Extract parks that have group IDs assigned
            var parksWithGroupIds = parkInfos
                .Where(x => !string.IsNullOrWhiteSpace(x.Groups))
                .Select(x => new
                {
                    GroupIds = x.Groups.Replace(" ", "").Split(','),
                    ParkID = x.ID,
                    MasterParkId = int.Parse(x.ExternalID.Split('.').First())
                })
                .ToList();

            // Fetch all platform reservation groups
            var platformGroups = await _UnitOfWork.ReserveringGroep.AsNoTracking().ToListAsync();

            // Filter platform groups based on the masterparkId and group IDs
            var filteredPlatformGroups = platformGroups
            .Where(rg => parksWithGroupIds
                .Any(x => x.MasterParkId == rg.ParkID &&
                          x.GroupIds.Any(gid => gid == rg.ExternID)))
            .ToList();

            // A group is kept when some park with non-blank Groups has the same master id and
            // lists the group's ExternID. The master id is the ExternalID prefix before the first
            // dot, parsed with int.Parse, so a non-numeric prefix throws FormatException. All
            // groups are read untracked and filtered in memory, and the result mixes groups from
            // every loaded park; Handle then narrows them per park.
            return filteredPlatformGroups;
        }
    }
}
