/*
 * Imports one or more park descriptions sent by an OTA client into the caller's park records, with
 * their texts per language, features and images. External IDs from the message are prefixed with
 * the caller's park ID. The helper is primed with those keys and returns the matching park
 * entities, and each entity is then overwritten from the message. Child collections are reconciled
 * through the merge helper, which receives match, update and delete callbacks. All changes are
 * collected in bulk-operation mode and saved in a single commit at the end.
 */
using System;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.OTA.Classes;
using Garrofen.OTA.Classes.Definitions;

namespace Garrofen.Business.Handlers.OTA
{
    public class ParkSettingsRequestHandler : IHandleAsync<ParkSettingsRequest, ParkSettingsResponse>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly IProvideParkID _provideParkID;
        private readonly IMergeSubcollections _mergeSubcollections;
        private readonly IExternalIdHelper _ExternalIdHelper;

        private readonly ServiceStack.Logging.ILog _log;

        public ParkSettingsRequestHandler(IUnitOfWork unitOfWork, IProvideParkID provideParkID,
            IExternalIdHelper findByExternalIds, IMergeSubcollections mergeSubcollections)
        {
            _unitOfWork = unitOfWork;
            _provideParkID = provideParkID;
            _mergeSubcollections = mergeSubcollections;
            _ExternalIdHelper = findByExternalIds;
            _log = ServiceStack.Logging.LogManager.GetLogger(GetType());
        }

        public async Task<ParkSettingsResponse> Handle(ParkSettingsRequest message)
        {
            _log.Info(message);
            var parkSettingsList = message.ParkSettingsList;
            // A lone ParkSettings is appended to ParkSettingsList, so both request shapes go
            // through the same loop; the message's own list is modified.
            if (message.ParkSettings != null) parkSettingsList.Add(message.ParkSettings);

            var parkId = _provideParkID.GetParkID();
            // Park keys are namespaced by the caller's park ID. With parkId 7 and ExternalID "A"
            // the key is "7.A", the same form used to find each park inside the loop.
            var _ParkExternalIds =
                parkSettingsList.Select(p => (parkId + "." + p.ExternalID)).ToArray();
            // Feature keys join name and group with a dot, for example "Pool.Outdoor", and are
            // rebuilt the same way inside the feature merge.
            var _FeatureExternalIds = parkSettingsList.SelectMany(a => a.ParkFeatures
                .Select(f => f.FeatureName +"."+ f.FeatureGroup)).ToArray();

            // Parks, languages and features are initialised in the helper before GetOrCreatePark
            // and before the per-item language and feature lookups inside the merges.
            _ExternalIdHelper.InitParks(_ParkExternalIds);
            _ExternalIdHelper.InitLanguages(true);
            _ExternalIdHelper.InitFeatures(_FeatureExternalIds, true);

            var _resortenWijzigen = _ExternalIdHelper.GetOrCreatePark(_ParkExternalIds);
            
            // Bulk mode is set before any entity is touched; DetectChanges is called explicitly
            // after the loop, just before the single CommitAsync.
            _unitOfWork.SetForBulkOperations();
            foreach (var item in parkSettingsList)
            {
                // GetOrCreatePark must return an entity for every prefixed key, because park is
                // used below without a null check.
                var park = _resortenWijzigen.FirstOrDefault(a => a.ExternalID == (parkId + "." + item.ExternalID));

                // Account ID and platform login details come from the first park under the same
                // prefix whose AccountID is not zero. If "7.A" has 0 and "7.B" has 42, both get 42
                // and 7.B's key and name. With no such park, AccountID becomes 0 and the login
                // fields become null.
                park.AccountID = _resortenWijzigen.Where(a => a.ExternalID.StartsWith(parkId + ".")).Where(p=>p.AccountID!=0)?.FirstOrDefault()?.AccountID ?? 0;
                park.GarrofenPlatformLoginAPIKey = _resortenWijzigen.Where(a => a.ExternalID.StartsWith(parkId + ".")).Where(p=>p.AccountID!=0)?.FirstOrDefault()?.GarrofenPlatformLoginAPIKey ;
                park.GarrofenPlatformLoginName = _resortenWijzigen.Where(a => a.ExternalID.StartsWith(parkId + ".")).Where(p=>p.AccountID!=0)?.FirstOrDefault()?.GarrofenPlatformLoginName;
                park.Name  = item.ParkName;
                park.BookPerGroup = item.BookPerGroup;
                park.MaxAgeBaby = item.MaxAgeBaby;
                park.MaxAgeChild = item.MaxAgeChild;
                park.RecommendedSortOrder = item.RecommendedSortOrder;
                park.MaxAgeYouth = item.MaxAgeYouth;
                park.MinAgeSenior = item.MinAgeSenior;
                park.ExternalID = parkId + "." + item.ExternalID;
                park.Groups =
                    item.Groups;
                park.ResortRating = item.ParkRating;

                // Texts are matched to existing ParkLand rows by language ID. A park with ID 0 is
                // not yet saved, so its children are linked through the Park navigation and get
                // their key at commit; for saved parks the foreign key is set directly.
                _mergeSubcollections.MergeCollections(park.ParkLand, item.ParkTexts,
                    (a, b) => 
                        a.TaalId == _ExternalIdHelper.GetOrCreateLanguage(b.Language).ID,
                    (a, b) =>
                    {
                        a.TaalId = _ExternalIdHelper.GetOrCreateLanguage(b.Language).ID;
                        a.ResortLocation = b.Location;
                        a.Omschrijving = b.Description;
                        a.OnlineOmschrijving = b.Usp;
                        a.KorteOmschrijving = b.ShortDescription;
                        a.ResortName = b.Name;
                        a.BoekingsInfo = b.BookingInfo;
                        if(park.ID==0)
                            a.Park = park;
                        else
                            a.ParkId = park.ID;

                        _unitOfWork.ParkLand.Update(a);

                    }, a =>
                    {
                        a.Park = null;
                        a.Taal = null;
                        _unitOfWork.ParkLand.Delete(a);
                    });
                // Features are matched by the ID found for their name.group key, and Waarde takes
                // the incoming feature value.
                _mergeSubcollections.MergeCollections(park.ParkKenmerk, item.ParkFeatures,
                    (a, b) =>  a.KenmerkID == _ExternalIdHelper.GetOrCreateFeature(new string[] { (b.FeatureName + "." + b.FeatureGroup)}).First().ID,
                    (a, b) =>
                    {
                        a.KenmerkID = _ExternalIdHelper.GetOrCreateFeature(new string[] {(b.FeatureName + "." + b.FeatureGroup)}).First().ID;  
                        a.Waarde = b.FeatureValue;
                        if (park.ID == 0)
                            a.Park = park;
                        else
                            a.ParkID = park.ID;

                        _unitOfWork.ParkKenmerk.Update(a);
                    }, a =>
                    {
                        a.Park = null;
                        a.Kenmerk = null;
                        _unitOfWork.ParkKenmerk.Delete(a);
                    });
                // Images are matched on their own external ID, which is not prefixed.
                _mergeSubcollections.MergeCollections(park.ParkAfbeelding, item.ParkImages,
                    (a, b) => a.ExternalID == b.ExternalID,
                    (a, b) =>
                    {
                        a.ExternalID= b.ExternalID;
                        a.Naam = b.Name;
                        a.Beschrijving = b.Description;
                        a.OrderNumber = b.OrderNumber;
                        if(park.ID==0)
                            a.Park =  park;
                        else
                            a.ParkID = park.ID;
                        _unitOfWork.ParkAfbeelding.Update(a);
                    }, a =>
                    {
                        a.Park = null;
                        _unitOfWork.ParkAfbeelding.Delete(a);
                    });

                _unitOfWork.Park.Update(park);
            }

            _unitOfWork.DetectChanges();
            await _unitOfWork.CommitAsync();

            // Success is true whenever the commit finishes; exceptions from the lookups or from
            // CommitAsync propagate to the caller.
            var def = new ParkSettingsResponse()
            {
                Success = true

            };

            return def;
        }
    }
}
