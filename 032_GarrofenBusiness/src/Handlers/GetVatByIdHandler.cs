/*
 * Finds one BtwPercentage by ID in the VAT list cached for five minutes under the same key that
 * GetValidVatPercentagesHandler uses.
 */
using System.Collections.Generic;
using System.Linq;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.Business.Helpers;
using ServiceStack.Caching;

namespace Garrofen.Business.Handlers
{
    public class GetVatByIdHandler : IHandle<GetVatById, BtwPercentage>
    {
        private readonly IUnitOfWork _UnitOfWork;

        private readonly ICacheClient _CacheClient;
        private string _key;

        public GetVatByIdHandler(IUnitOfWork unitOfWork, ICacheClient cacheClient)
        {
            _CacheClient = cacheClient;
            _UnitOfWork = unitOfWork;
            _key = $@"Vat{_UnitOfWork.Hash}";
        }

        public BtwPercentage Handle(GetVatById message)
        {
            // On a cache miss the whole table is loaded and cached, not just the requested row, so
            // later lookups for any ID skip the database.
            var vats = _CacheClient.TryGet<List<BtwPercentage>>(_key);
            if (vats == null)
            {
                vats = _UnitOfWork.BtwPercentage.FindAll().ToList();
                _CacheClient.TryAdd(_key, vats, System.TimeSpan.FromMinutes(5));
            }
            // An unknown ID yields null.
            return vats.Where(p => p.ID == message.Id).FirstOrDefault();
        }
    }
}
