/*
 * Handles a free-period lookup by logging the request, making sure its ObjectIds list is not null,
 * and handing the fields to the dispatcher. The dispatcher's task is returned directly without
 * awaiting it.
 */
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// Forwards a free-period lookup by copying every request field onto a
    /// GetFreePeriodsMelrevanRequest and returning the dispatcher's result unchanged.
    /// </summary>
    public class GetFreePeriodsHandler : IHandleAsync<GetFreePeriodsRequest, List<BoekingsTabelWithCost>>
    {
        /// <summary>
        /// Created in the constructor from the runtime type, so a subclass logs under its own name.
        /// </summary>
        private readonly ILog _logger;
        private readonly IDispatcher _dispatcher;

        public GetFreePeriodsHandler(IDispatcher dispatcher)  
        {
            _dispatcher = dispatcher;
            _logger = LogManager.GetLogger(GetType());
        }

        public Task<List<BoekingsTabelWithCost>> Handle(GetFreePeriodsRequest message)
        {
            // Logs the whole incoming message before anything is changed, so the log shows
            // ObjectIds as the caller sent it, possibly null.
            _logger.Info(nameof(GetFreePeriodsHandler), message);
            // This changes the caller's message object itself. The forwarded request then always
            // carries a list, possibly empty, and a caller that reuses the message will see that
            // empty list too.
            if (message.ObjectIds == null)
            {
                message.ObjectIds = new List<int>();
            }                

            // Handle is not async, so an exception thrown synchronously by the dispatcher reaches
            // the caller directly instead of inside the task. Note that the source property
            // Platformkey maps to PlatformKey.
            return _dispatcher.DispatchWithResultAsync<List<BoekingsTabelWithCost>>(new GetFreePeriodsMelrevanRequest()
            {
                Actions = message.Actions,
                Adults = message.Adults,
                Babies = message.Babies,
                Youths = message.Youths,
                Childs = message.Childs,
                From = message.From,
                NumberOfPersons = message.NumberOfPersons,
                NumberOfPets = message.NumberOfPets,
                ObjectId = message.ObjectId,
                Seniors = message.Seniors,
                Until = message.Until,
                Arrangements = message.Arrangements,
                Group = message.Group,
                ChangedSince = message.ChangedSince,
                ObjectIds = message.ObjectIds,
                Rateplan = message.Rateplan,
                PlatformKey = message.Platformkey
            });         
        }
    }
}
