/*
 * Reads rate plans by building request objects and handing them to the injected dispatcher, which
 * this controller disposes in its override of the base Dispose. GetById fetches one plan by its
 * id. The current-rateplans methods pass optional arrival, departure and accommodation filters to
 * the request constructor.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business
{
    public class RateplanController : BusinessController, IRateplanController
    {
        private readonly IDispatcher _dispatcher;

        public RateplanController(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }

        public override void Dispose()
        {
            _dispatcher?.Dispose();
        }

        public Rateplan GetById(int id)
        {
            var request = new GetRateplanRequest
            {
                Id = id,
            };

            return _dispatcher.DispatchWithResult(request);
        }

        /// <summary>
        /// Unlike the synchronous overload below, this method can also narrow the request by tour
        /// operator code. If the code is left null, the request is sent with that property set to
        /// null.
        /// </summary>
        public async Task<IList<Rateplan>> GetCurrentRateplansAsync(DateTime? arrival, DateTime? departure, int? accommodationId, string touroperatorCode = null)
        {
            var rateplans = await _dispatcher.DispatchWithResultAsync(new GetCurrentRateplansRequest(arrival, departure, accommodationId)
            {
                TouroperatorCode = touroperatorCode,
            });

            return rateplans;
        }

        public IList<Rateplan> GetCurrentRateplans(DateTime? arrival, DateTime? departure, int? accommodationId)
        {
            var rateplans = _dispatcher.DispatchWithResult(new GetCurrentRateplansRequest(arrival, departure, accommodationId));

            return rateplans;
        }
    }
}
