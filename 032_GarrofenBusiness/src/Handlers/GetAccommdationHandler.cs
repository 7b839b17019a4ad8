/*
 * Fetches a single Accommodatie by dispatching a GetAccommodationsRequest for just that id. It
 * returns the first item of the result's Item1, or null when that sequence is empty.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.Shared;
using ServiceStack.Caching;
using ServiceStack.Logging;
using System.Data.Entity;
using System.Linq;


namespace Garrofen.Business.Handlers
{
	public class GetAccommdationHandler : IHandle<GetAccommodationRequest, Accommodatie> {
		private readonly ILog _log;
		private readonly IUnitOfWork _UnitOfWork;
        private readonly IDispatcher _Dispatcher;
        private readonly ICacheClient _CacheClient;

		private string _key;

        public GetAccommdationHandler(IUnitOfWork unitOfWork, IDispatcher dispatcher,
            ICacheClient cacheClient) {

            _CacheClient = cacheClient;
            _Dispatcher = dispatcher;
			_UnitOfWork = unitOfWork;
            _key = $"_Acc_" + _UnitOfWork.Hash;
            _log = LogManager.GetLogger(GetType());
		}

		public Accommodatie Handle(GetAccommodationRequest message) {
			_log.Info("GetAccommdationHandler", message);

			// The id array holds only message.Id. IsObject and NewPricing are passed through from
			// the request, and the other positional values are fixed here.
			return _Dispatcher.DispatchWithResult( new GetAccommodationsRequest(new int[] { message.Id }, 0, message.IsObject, message.NewPricing, false, null, false, true, 10))
            .Item1.FirstOrDefault();
        }
    }
}
