/*
 * Stores a batch of incoming features. It drops those outside a fixed set of groups unless they
 * are park features, then loads or creates a stored feature for each remaining external ID. It
 * copies the incoming fields onto that feature and reconciles its per-language descriptions.
 * InitFeatures and InitLanguages run on the shared external-ID helper before any GetOrCreate call,
 * and every change is queued on the unit of work and saved by one commit at the end.
 */
namespace Garrofen.Business.Handlers.OTA
{
    using System.Linq;
    using System.Threading.Tasks;
    using Garrofen.Data.Interfaces;
    using Data.Models;
    using Garrofen.Messaging.Interfaces;
    using Garrofen.OTA.Classes;
    using Garrofen.OTA.Classes.Definitions;
    using ServiceStack.Logging;
    using System.Collections.Generic;

    public class FeaturesRequestHandler : IHandleAsync<FeaturesRequest, FeaturesResponse>
    {
        private readonly IUnitOfWork _unitOfWork;
        private ILog _log;
        readonly Interfaces.IExternalIdHelper _findByExternalIds;
        readonly Interfaces.IMergeSubcollections _mergeSubcollections;

        public FeaturesRequestHandler(IUnitOfWork unitOfWork, Interfaces.IExternalIdHelper findByExternalIds, Interfaces.IMergeSubcollections mergeSubcollections)
        {
            _mergeSubcollections = mergeSubcollections;
            _findByExternalIds = findByExternalIds;
            _unitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task<FeaturesResponse> Handle(FeaturesRequest message)
        {
            _log.Info(message);

            // Group names are matched exactly and case-sensitively, so "Number of Bedrooms" would
            // not pass.
            var allowedGroups = new HashSet<string> {
                "Type of accommodation",
                "Number of bedrooms",
                "Number of bathrooms",
                "Special",
                "Travel party"
            };
            // Park features skip the group check. A feature with Group "Pool" and IsParkFeature
            // true is kept, while the same feature with IsParkFeature false is dropped. The
            // filtered list replaces message.Features, so every later step sees only the kept
            // items.
            message.Features = message.Features.Where(f => f.IsParkFeature || allowedGroups.Contains(f.Group)).ToList();

            // Keys come from the filtered list, so dropped features are never initialised, created
            // or updated.
            var keys = message.Features.Select(k => k.Id).ToArray();
            _findByExternalIds.InitFeatures(keys);
            _findByExternalIds.InitLanguages();

            var features = _findByExternalIds.GetOrCreateFeature(keys);

            _unitOfWork.SetForBulkOperations();

            foreach (var item in message.Features)
            {


                // Matches on ExternID, the same value passed in as a key above.
                var feature = features.Where(f => f.ExternID == item.Id).FirstOrDefault();

                feature.Naam = item.Name;
                feature.Soort = item.Kind;
                feature.DefaultWaarde = item.DefaultValue;
                feature.Regelnummer = item.OrderNumber;
                feature.IsObject = item.IsObject;
                feature.Groep = item.Group;
                feature.Sortering = item.Sort;
                feature.UseForFilter = item.UseForFilter;
                feature.OnlyOffline = item.OnlyOffline;
                feature.Priority = item.Priority;
                feature.IsParkFeature = item.IsParkFeature;

                // The first lambda pairs a stored description with an incoming one by language ID.
                // The second copies an incoming description onto a stored one and queues it for
                // update. The third deletes a stored one.
                _mergeSubcollections.MergeCollections<KenmerkOmschrijving, FeatureDescription>(feature.KenmerkOmschrijving, item.KenmerkOmschrijving,
                    (a, b) => a.Land == _findByExternalIds.GetOrCreateLanguage(b.LanguageId).ID,
                    (a, b) =>
                    {
                        a.Land = _findByExternalIds.GetOrCreateLanguage(b.LanguageId).ID;
                        a.Omschrijving = b.Description;
                        a.Groep = b.DescriptionLong;
                        // An ID of 0 marks a feature that is not yet stored, so the link goes
                        // through the object rather than through Kenmerk, which would still be 0.
                        if (feature.ID == 0) a.Kenmerk1 = feature;
                        else a.Kenmerk = feature.ID;

                        _unitOfWork.KenmerkOmschrijving.Update(a);
                    },
                    (a) => {
                        // Note: need to detach the entry or EF will throw an exception on the delete of a foreign key
                        a.Kenmerk1 = null;
                        a.Taal = null;
                        _unitOfWork.KenmerkOmschrijving.Delete(a);
                    });

                _unitOfWork.Kenmerk.Update(feature);
            }
            // Change detection runs once, after the loop and before the single commit.
            _unitOfWork.DetectChanges();
            await _unitOfWork.CommitAsync();

            return new FeaturesResponse { Success = true };
        }
    }
}
