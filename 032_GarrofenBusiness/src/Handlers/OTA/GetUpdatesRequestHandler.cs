/*
 * Builds a list of guest updates, one entry for every stored customer that has both a Guid and a
 * park ID, and reads the data without change tracking. Each entry carries the customer and park
 * IDs plus the login name of that park's OTA access record.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Linq.Expressions;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.OTA.Classes;
using Garrofen.OTA.Classes.Definitions;

namespace Garrofen.Business.Handlers.OTA
{
    public class GetUpdatesRequestHandler : IHandleAsync< GetUpdates,GetUpdatesResponse>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ServiceStack.Logging.ILog _log;

        public GetUpdatesRequestHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
            _log = ServiceStack.Logging.LogManager.GetLogger(GetType());
        }
        public async Task<GetUpdatesResponse> Handle(GetUpdates message)
        {
            var parks = _unitOfWork.Park.FindAll().ToDictionary(p=>p.ID);
            // Keyed by park ID, so at most one OTA access row may exist per park; a duplicate
            // ParkID makes ToDictionaryAsync throw.
            var accesses = await _unitOfWork.OTA_Access.FindAll().ToDictionaryAsync(a=>a.ParkID);
            var result = await _unitOfWork.Klant.AsNoTracking().Where(k=> k.Guid != null && k.ParkID != null).Select(k => new {k.ID,k.ParkID}).ToListAsync();

            var def = new GetUpdatesResponse()
            {
                Result = new List<UpdateResult>()
            };

            foreach (var k in result)
            {
                // Every park in the result must have an access row, or the indexer throws on the
                // missing key. ParkID.Value is never null here because the query kept only rows
                // with a park ID.
                def.Result.Add(new UpdateResult()
                {
                    Id = k.ID ,
                    ParkId = k.ParkID.Value,
                    ParkName= accesses[k.ParkID.Value].LoginName ,
                    UpdateType = "Guest",
                });
            }
            return def;

        }
    }
}
