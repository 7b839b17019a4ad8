/*
 * Returns the tour operators that are not deleted, with their costs, served through the cache
 * under a key tied to the unit of work's Hash, together with the newest change time of the tour
 * operator rows.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using System.Data.Entity;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Caching;
using Garrofen.Business.Helpers;

namespace Garrofen.Business.Handlers
{
    public class GetTouroperatorsRequestHandler : IHandleAsync<GetTouroperatorsRequest, List<Touroperator>>
    {
        private readonly IUnitOfWork _UnitOfWork;
        private readonly ICacheClient _cacheClient;
        private string _key;

        public GetTouroperatorsRequestHandler(IUnitOfWork unitOfWork, ICacheClient cacheClient)
        {
            this._UnitOfWork = unitOfWork;
            this._cacheClient = cacheClient;
            // The key holds the unit of work's Hash, so each distinct Hash value gets its own
            // cache entry.
            _key = "_GetTouroperatorsRequestHandler_" + _UnitOfWork.Hash;
        }

        public async Task<List<Touroperator>> Handle(GetTouroperatorsRequest message)
        {
           
            //first check the datum
            DateTime? lastModified = await _UnitOfWork.Touroperator.FindAll().Select(b => b.DatumtijdLaatstGewijzigd).OrderByDescending(b=>b).FirstOrDefaultAsync();

            // The loader is handed to the cache helper along with the key and lastModified, which
            // becomes DateTime.MinValue when no change time was found.
            var results = await _cacheClient.GetOrAddWithDateChangedAsync<Touroperator>(_key, async (s, c) =>
            {
               // Costs are loaded with each tour operator through IncludeOptimized, and deleted
               // rows are left out by the IsDeleted == null test.
               return await _UnitOfWork.Touroperator.IncludeOptimized(t=>t.Costs).Where(t => t.IsDeleted == null).ToListAsync();
                
            },lastModified??DateTime.MinValue);

            return results;



        }
    }
}
