/*
 * Returns every Taal row, serving it from the cache for two hours after the first database read.
 * The cache key includes the unit of work's Hash, so each distinct Hash keeps its own list.
 */
using System.Collections.Generic;
using System.Data.Entity;
using System.Threading.Tasks;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Caching;
using ServiceStack.Logging; 
using Garrofen.Business.Helpers;

namespace Garrofen.Business.Handlers
{
	public class AllLanguagesHandler : IHandleAsync<AllLanguagesRequest, List<Taal>>
	{
		private readonly ILog _log;
		private readonly IUnitOfWork _UnitOfWork;
        private readonly ICacheClient _CacheClient;
        private string _key;
		public AllLanguagesHandler(IUnitOfWork unitOfWork, ICacheClient cacheClient)
		{
			_UnitOfWork = unitOfWork;
			_log = LogManager.GetLogger(GetType());
            _CacheClient  = cacheClient;
            _key          = $@"_AllLanguagesHandler_{_UnitOfWork.Hash}";
		}

		public async Task<List<Taal>> Handle(AllLanguagesRequest message)
		{
		    // A null result from the cache is treated as a miss; the list is then loaded without
		    // change tracking and stored for two hours.
		    var taal = _CacheClient.TryGet<List<Taal>>(_key);
		    if (taal == null)
		    {
		        taal = await _UnitOfWork.Taal.AsNoTracking().ToListAsync();
                _CacheClient.TrySet(_key, taal, System.TimeSpan.FromHours(2));
            }
           
		    return taal;
		}
	}
}
