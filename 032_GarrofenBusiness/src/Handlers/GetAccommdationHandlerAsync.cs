/*
 * Fetches one accommodation by id by sending a batch accommodation request for just that id
 * through the dispatcher and returning the first item of the result's first tuple element. Handle
 * does no database or cache work of its own. The actual loading happens in whichever handler the
 * dispatcher routes the batch request to.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Caching;
using ServiceStack.Logging;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Handlers
{
    public class GetAccommdationHandlerAsync : IHandleAsync<GetAccommodationRequest, Accommodatie>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _UnitOfWork;
        private readonly IDispatcher _Dispatcher;
        private readonly ICacheClient _CacheClient;
        private string _key;

        public GetAccommdationHandlerAsync(IUnitOfWork unitOfWork, IDispatcher dispatcher, ICacheClient cacheClient)
        {
            _CacheClient = cacheClient;
            _Dispatcher = dispatcher;
            _UnitOfWork = unitOfWork;
            _key = "_Acc_" + _UnitOfWork.Hash;
            _log = LogManager.GetLogger(this.GetType());
        }

        public async Task<Accommodatie> Handle(GetAccommodationRequest message)
        {
            LogExtensions.Info(_log, "GetAccommdationHandlerAsync", message);
            
            // The id goes in as a one-element array, so the batch request covers exactly this
            // accommodation. IsObject and NewPricing are copied from the message, and the other
            // arguments are fixed values.
            var acc = await _Dispatcher.DispatchWithResultAsync(new GetAccommodationsRequest(new[] { message.Id }, 0, message.IsObject, message.NewPricing, false, null, false, true, 10));

            // LINQ First throws when the dispatched result holds no accommodation, so an unknown
            // id surfaces as an exception rather than as null.
            return acc.Item1.First();
        }
    }
}
