/*
 * Returns all BtwPercentage rows keyed by ID, using a five-minute cache. Its key and list type are
 * shared with GetVatByIdHandler, so a load by either handler serves the other.
 */
using System.Collections.Generic;
using System.Linq;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Caching;
using Garrofen.Business.Helpers;

namespace Garrofen.Business.Handlers
{
	public class GetValidVatPercentagesHandler : IHandle<GetValidVatPercentages, Dictionary<int, BtwPercentage>>
	{
	    private readonly IUnitOfWork _UnitOfWork;

        private readonly ICacheClient _CacheClient;
        private string _key;

	    public GetValidVatPercentagesHandler(IUnitOfWork unitOfWork,  ICacheClient cacheClient)
	    {
	        _CacheClient = cacheClient;
			_UnitOfWork = unitOfWork;
            _key          = $@"Vat{_UnitOfWork.Hash}";

	    }

		public Dictionary<int, BtwPercentage> Handle(GetValidVatPercentages message)
		{
            var valids = _CacheClient.TryGet<List<BtwPercentage>>(_key);
            if (valids == null)
		    {
		        // FindAll loads every row; no filter is applied here.
		        valids = _UnitOfWork.BtwPercentage.FindAll().ToList();
                _CacheClient.TryAdd(_key, valids , System.TimeSpan.FromMinutes(5));
		    }

            // A new dictionary is built on every call from the cached list. Add throws if two rows
            // share an ID.
            var vats = valids.ToList();

		    var validDictionary = new Dictionary<int, BtwPercentage>();
			foreach (var vat in vats)
            {
				validDictionary.Add(vat.ID, vat);
            }

			return validDictionary;
		}
	}
}
