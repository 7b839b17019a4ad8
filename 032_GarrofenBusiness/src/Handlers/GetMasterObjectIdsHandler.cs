/*
 * Picks one representative accommodation id per reservation group: the group's master object or,
 * when none is marked master, its lowest-id object. The candidates are non-deleted accommodations
 * linked to an existing group; they are loaded once and then grouped in memory. A platform key
 * narrows them to accommodations in parks holding that key. On the database named bookzoplatform a
 * key is required, and without one the result is empty.
 */
using System.Collections.Generic;
using System.Linq;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class GetMasterObjectIdsHandler : IHandle<GetMasterObjectIds, int[]>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _unitOfWork;

        public GetMasterObjectIdsHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public int[] Handle(GetMasterObjectIds message)
        {
            _log.Info("GetMasterObjectIdsHandler", message);

            var masterObjectIds = new List<int>();

            // groupIds starts as every group id. Groups that end up with no candidates add nothing
            // in the loop below.
            var groupIds = _unitOfWork.ReserveringGroep.AsNoTracking().Select(x => x.ID).ToList();
            // Ordering by ID makes First and FirstOrDefault below pick the lowest id. For objects
            // 3, 5 and 7 with 7 as master the result is 7, and with no master it is 3.
            var resultsQuery = _unitOfWork.Accommodatie
                .AsNoTracking()
                .OrderBy(x => x.ID)
                .Where(x => x.IsDeleted == null && x.ReserveringGroepID.HasValue &&
                            groupIds.Contains(x.ReserveringGroepID.Value))
                .Select(x => new
                {
                    x.ReserveringGroepID,
                    x.ID,
                    x.IsMaster,
                    x.ParkID
                });

            var results = resultsQuery.ToList();

            // Only return empty array when platform key is empty and user is logged in with bookzoplatform user
            if (_unitOfWork.DatabaseName == "bookzoplatform" && string.IsNullOrWhiteSpace(message.PlatformKey))
            {
                return new int[] { };
            }

            if (!string.IsNullOrWhiteSpace(message.PlatformKey))
            {
                // Several parks may share a key. An unknown key matches no parks, which empties
                // results and groupIds, so an empty array is returned.
                var parkconfigs = _unitOfWork.Park.FindWhere(p =>
                    p.GarrofenPlatformLoginAPIKey == message.PlatformKey).Select(p => p.ID).ToList();
                results = results.Where(q => q.ParkID.HasValue && parkconfigs.Contains(q.ParkID.Value)).ToList();
                // Rebuilding groupIds from the filtered rows visits only groups that have an
                // object in a matching park, each once thanks to Distinct.
                groupIds = results.Select(g => g.ReserveringGroepID.Value).Distinct().ToList();
            }

            foreach (var groupId in groupIds)
            {
                var objects = results.Where(x => x.ReserveringGroepID == groupId).ToList();
                if (objects.Any(x => x.IsMaster))
                {
                    var master = objects.First(x => x.IsMaster);
                    masterObjectIds.Add(master.ID);
                }
                else
                {
                    // Without a platform key, a group whose accommodations are all deleted has no
                    // candidates and is skipped here.
                    var first = objects.FirstOrDefault();
                    if(first != null)
                        masterObjectIds.Add(first.ID);
                }
            }

            return masterObjectIds.ToArray();
        }
    }
}
