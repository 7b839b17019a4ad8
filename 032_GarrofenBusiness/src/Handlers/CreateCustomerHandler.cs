/*
 * Builds a new Klant in memory: the code comes from dispatching NextCustomerCodeRequest, the type
 * from the request, and the default country and language ids from lookups. Handle adds nothing to
 * the unit of work, so the caller decides whether to persist the customer.
 */
using System.Linq;
using Garrofen.Business.Helpers;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using System.Data.Entity;
using Garrofen.Business.Requests;

namespace Garrofen.Business.Handlers
{
    public class CreateCustomerHandler : IHandle<CreateCustomerRequest, Klant> {
		private readonly ILog _log;
		private readonly IUnitOfWork _UnitOfWork;
        private readonly IDispatcher _dispatcher;

		
		public CreateCustomerHandler(IUnitOfWork unitOfWork, IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
            _UnitOfWork = unitOfWork;
			_log = LogManager.GetLogger(GetType());
		}

		public Klant Handle(CreateCustomerRequest message) {
            _log.Info("CreateCustomerHandler", message);

            var nextcode = _dispatcher.DispatchWithResult(new NextCustomerCodeRequest());

			var klant = new Klant {
				Code = nextcode,
				KlantType = (int) message.CustomerType,
			};
            // The lowercase comparison makes "NL" or "nl" match. AsNoTracking fits because only
            // the ID is read.
            Land land = _UnitOfWork.Land.AsNoTracking().Where(x=>x.LandcodeTweeLetterig.ToLower() =="nl").FirstOrDefault();
            if (land == null)
            {
                // First throws InvalidOperationException on an empty Land table, so at least one
                // Land row must exist.
                land = _UnitOfWork.Land.AsNoTracking().First();
            }

            klant.Land = land.ID;
            Taal taal = _UnitOfWork.Taal.AsNoTracking().Where(x => x.Code.ToLower() == "nl").FirstOrDefault();
            if (taal == null)
            {
                // Like the Land fallback, this needs at least one Taal row or it throws.
                taal = _UnitOfWork.Taal.AsNoTracking().First();
            }

            klant.Taal = taal.ID;
                
			return klant;
		}
	}
}
