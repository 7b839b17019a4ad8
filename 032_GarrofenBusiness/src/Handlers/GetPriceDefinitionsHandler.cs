using Garrofen.Business.Requests;
using Garrofen.Dto;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Caching;
using ServiceStack.Logging;
using System.Collections.Generic;
using System.Data.Entity;

namespace Garrofen.Business.Handlers
{
    public partial class GetPriceDefinitionsHandler : IHandleAsync<GetPriceDefinitionRequest, List<PriceDefinition>>
    {
        private readonly ILog _logger;
        private readonly IUnitOfWork _UnitOfWork;
        private readonly ICacheClient _CacheClient;
        /// <summary>
        /// The key depends only on the unit-of-work hash, so it is fixed once the handler is built.
        /// </summary>
        private string _key;

        public GetPriceDefinitionsHandler(IUnitOfWork unitOfWork, ICacheClient cacheClient)
        {
            _UnitOfWork = unitOfWork;
            _logger = LogManager.GetLogger(GetType());
            // Building the key from the hash keeps price definitions of different units of work in
            // separate cache entries.
            _key = "_priceDef_" + _UnitOfWork.Hash;
            _CacheClient = cacheClient;
        }
    }
}
