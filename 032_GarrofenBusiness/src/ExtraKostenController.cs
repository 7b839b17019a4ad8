/*
 * Turns each extra-cost query into a request object and returns whatever the dispatcher produces
 * for it, so the lookup itself happens in the request handlers. The dispatcher given to the
 * constructor is disposed together with this controller.
 */
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.OTA.Classes.Definitions;
using System;
using System.Linq;

namespace Garrofen.Business
{
    public class ExtraKostenController : BusinessController, IExtraKostenController
    {
        private readonly IDispatcher _dispatcher;
        public ExtraKostenController(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }

        public override void Dispose()
        {
            _dispatcher?.Dispose();
        }

        public List<ExtraKosten> ReadAll()
        {
            return _dispatcher.DispatchWithResult(new GetAllExtraKostenRequest());
        }

        public List<ExtraKosten> ReadAllBaseInfo()
        {
            // Sends the same request as ReadAll with OnlyBaseInfo set; what is left out of each
            // item is decided by the handler.
            return _dispatcher.DispatchWithResult(new GetAllExtraKostenRequest() { OnlyBaseInfo = true });
        }

        public List<ExtraKosten> GetAllStandardCosts()
        {
            // ToList always builds a new list from the dispatcher's result, so the caller gets its
            // own list.
            return _dispatcher.DispatchWithResult(new GetAllStandardCostsRequest()).ToList();
        }

        public async Task<IEnumerable<ExtraKosten>> GetAvailableExtraCosts(Reservation reservation, bool onlyEnabledForAccommodations)
        {
            var result = await _dispatcher.DispatchWithResultAsync(new GetAvailableExtraCostsRequest() { Reservation = reservation, OnlyEnabledForAccommodations = onlyEnabledForAccommodations });
            return result;
        }

    }
}
