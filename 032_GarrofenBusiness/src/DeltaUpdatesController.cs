/*
 * Returns the changes made since a given timestamp by dispatching a GetDeltaUpdatesRequest and
 * handing back the dispatcher's task.
 */
using System;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business
{
    public class DeltaUpdatesController : BusinessController, IDeltaUpdatesController
    {
        private readonly IDispatcher _dispatcher;

        public DeltaUpdatesController(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }

        public override void Dispose()
        {
            _dispatcher?.Dispose();
        }

        /// <summary>
        /// Returns the task directly instead of awaiting it, so an exception thrown synchronously
        /// by DispatchWithResultAsync surfaces at this call rather than inside the task.
        /// </summary>
        public Task<DeltaUpdateResult> GetDeltaUpdates(DateTime timestamp)
        {
            return _dispatcher.DispatchWithResultAsync(new GetDeltaUpdatesRequest
            {
                TimeStamp = timestamp
            });
        }
    }
}
