/*
 * Loads the accommodations for a set of ids by dispatching a GetAccommodationsRequest. It returns
 * that result's Item1 list directly, without filtering or reordering it.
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
using System.Collections.Generic;

namespace Garrofen.Business.Handlers
{
	public class GetAccommodationsReservationRequestHandler : IHandle<GetAccommodationsReservationRequest, List<Accommodatie>> {
		private readonly ILog _log;
		private readonly IUnitOfWork _UnitOfWork;
		private readonly IDispatcher _Dispatcher;
		private readonly ICacheClient _CacheClient;

		private string _key;

		public GetAccommodationsReservationRequestHandler(IUnitOfWork unitOfWork, IDispatcher dispatcher,
			ICacheClient cacheClient) {

			_CacheClient = cacheClient;
			_Dispatcher = dispatcher;
			_UnitOfWork = unitOfWork;
			_key = $"_Acc_" + _UnitOfWork.Hash;
			_log = LogManager.GetLogger(GetType());
		}

        public List<Accommodatie> Handle(GetAccommodationsReservationRequest message) {
			_log.Info("GetAccommdationHandler", message);

			// message.Ids is passed unchanged and IsObject and NewPricing come from the request.
			// The last argument is 10000, where the single-item handler passes 10. The list's
			// order and contents are whatever the dispatched handler produces.
			return _Dispatcher.DispatchWithResult(new GetAccommodationsRequest(message.Ids, 0, message.IsObject, message.NewPricing, false, null, false, true, 10000))
			.Item1;
		}
		
	}
}
