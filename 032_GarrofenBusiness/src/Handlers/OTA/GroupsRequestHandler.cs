/*
 * Applies an incoming batch of reservation groups to the stored data and answers with a success
 * response. The external ids in the request are first registered with the external-id helper,
 * together with the languages, and then the matching records are fetched in one call. Each group
 * then gets its name and sort number copied over, and its per-language descriptions are merged
 * with the incoming ones. Everything is saved in one commit at the end, so the helper's Init calls
 * must come before any GetOrCreate lookups.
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
using ServiceStack;
using ServiceStack.Logging;
using ServiceStack.Text;

namespace Garrofen.Business.Handlers.OTA
{
    public class GroupsRequestHandler
        : IHandleAsync<GroupsRequest, GroupResponse>
    {
        private readonly IUnitOfWork _unitOfWork;
        private ILog _log;
        private readonly IExternalIdHelper _findByExternalIds;
        private readonly IMergeSubcollections _mergeSubcollections;

        public GroupsRequestHandler(
            IUnitOfWork unitOfWork,
            IExternalIdHelper findByExternalIds,
            IMergeSubcollections mergeSubcollections
        )
        {
            _mergeSubcollections = mergeSubcollections;
            _findByExternalIds = findByExternalIds;
            _unitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task<GroupResponse> Handle(GroupsRequest message)
        {
            _log.Info(message);
            // The external ids are collected up front so that the helper can load every group in
            // one go instead of once per item.
            var reservationGroupIds = message.Groups.Select(k => k.Id).ToArray();

            _findByExternalIds.InitReservationGroups(reservationGroupIds);
            _findByExternalIds.InitLanguages();

            // The loop below looks up each item in this result by ExternID, so every id in the
            // request must have a record here, or reservationGroup is null.
            var reservationGroupsData = _findByExternalIds.GetOrCreateReservationGroup(reservationGroupIds);

            // Bulk mode is switched on before any entity is touched, so all updates and deletes
            // made in the loop go to the same unit of work.
            _unitOfWork.SetForBulkOperations();
            foreach (var item in message.Groups)
            {
                var reservationGroup = reservationGroupsData.Where(f => f.ExternID == item.Id).FirstOrDefault();

                reservationGroup.Naam = item.Name;
                reservationGroup.SortNumber = item.SortNumber;

                // Descriptions are matched on language: an existing description counts as the same
                // item when its TaalID equals the internal ID resolved from the incoming
                // LanguageId.
                _mergeSubcollections.MergeCollections(
                    destination: reservationGroup.Omschrijvingen,
                    source: item.GroupDescriptions,
                    itemExistsIndestination: (a, b) => (a.TaalID == _findByExternalIds.GetOrCreateLanguage(b.LanguageId).ID),
                    setvalues: (a, b) =>
                    {
                        a.TaalID = _findByExternalIds.GetOrCreateLanguage(b.LanguageId).ID;
                        a.Naam = b.Description;

                        // An ID of 0 marks a group that has no stored ID yet, so the link has to
                        // go through the navigation property rather than a foreign key value.
                        if (reservationGroup.ID == 0)
                        {
                            //Nieuw bijplaatsen aan collection geeft een speciale bulkincert!!
                            a.Groep = reservationGroup;
                        }
                        else
                        {
                            //Hierdoor wordt hij niet meegenomen in de reservationgroup update die gedaan wordt, maar krijgt een eigen bulkupdate
                            a.ReserveringGroepID = reservationGroup.ID;
                        }
                        _unitOfWork.ReserveringGroepOmschrijving.Update(a);
                    },
                    onDelete: a =>
                    {
                        //Dit kunnen we niet beistein die haalt dan alles op. Als we het misschien willen gebruiken volledige omschrijving uit collection halen!!
                        a.Groep = null;
                        // The navigation references are cleared before the delete, so that only
                        // the description row itself is removed.
                        a.Taal = null;
                        _unitOfWork.ReserveringGroepOmschrijving.Delete(a);
                    }
                );

                _unitOfWork.ReserveringGroep.Update(reservationGroup);
            }
            // Changes are detected and committed once, after every group has been processed, so
            // the whole batch is saved together.
            _unitOfWork.DetectChanges();
            await _unitOfWork.CommitAsync();

            return new GroupResponse()
            {
                Success = true
            };
        }
    }
}
