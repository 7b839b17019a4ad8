/*
 * Exposes arrangement lookups by id, by platform key, as available periods and as matches for a
 * reservation, each by dispatching a request through the injected dispatcher. The by-id lookup is
 * synchronous; the others return the dispatcher's task directly. Disposing the controller disposes
 * the dispatcher.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Arrangement = Garrofen.Data.Models.Arrangement;

namespace Garrofen.Business
{
    public class ArrangementController : BusinessController, IArrangementController
    {
        private readonly IDispatcher _dispatcher;
        public ArrangementController(IDispatcher dispatcher) => _dispatcher = dispatcher;

        public override void Dispose()
        {
            _dispatcher?.Dispose();
        }

        /// <summary>
        /// The int parameter named arrangement is the value placed in the request's Id.
        /// </summary>
        public Arrangement GetArrangementByID(int arrangement) => _dispatcher.DispatchWithResult(
            new ArrangementByIDRequest()
            {
                Id = arrangement
            });

        public Task<List<Arrangement>> GetArrangements(string platformKey) => _dispatcher.DispatchWithResultAsync(new ArrangementsRequest
        {
            PlatformKey = platformKey
        });

        public Task<List<ArrangementMonth>> GetAvailableArrangementPeriods() => _dispatcher.DispatchWithResultAsync(
            new GetAvailableArrangementPeriodsRequest());

        /// <summary>
        /// Takes an OTA reservation and yields pairs of an Arrangement and a ReserveringRegel, as
        /// an enumerable rather than a list.
        /// </summary>
        public Task<IEnumerable<Tuple<Arrangement, ReserveringRegel>>> GetAvailableArrangements(OTA.Classes.Definitions.Reservation reservation)
            => _dispatcher.DispatchWithResultAsync(new GetAvailableArrangementsRequest
            {
                Reservation = reservation
            });
    }
}
