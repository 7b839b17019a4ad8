/*
 * Retrieves all alerts by dispatching a parameterless GetAllAlertsRequest, and offers both an
 * awaitable and a blocking entry point over the same request.
 */
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business
{
    public class AlertsController : BusinessController, IAlertsController
    {
        private readonly IDispatcher _dispatcher;

        public AlertsController(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }

        public async Task<IEnumerable<Alert>> GetAll()
        {
            var result = await _dispatcher.DispatchWithResultAsync(
                new GetAllAlertsRequest());
            return result;
        }

        public override void Dispose()
        {
            _dispatcher?.Dispose();
        }

        /// <summary>
        /// Synchronous twin of GetAll: it sends the same request through DispatchWithResult, so the
        /// calling thread waits for the result.
        /// </summary>
        public IEnumerable<Alert> GetAllAlerts()
        {
            return _dispatcher.DispatchWithResult(new GetAllAlertsRequest());
        }
    }
}
