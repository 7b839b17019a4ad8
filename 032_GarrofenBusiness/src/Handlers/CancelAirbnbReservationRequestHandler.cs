/*
 * Cancels an Airbnb reservation through AirbnbController.CancelReservation and returns its boolean
 * result. The arguments are the first Instelling row, the confirmation id, the sub-reason, the
 * guest message, the status type, the reason and the message to Airbnb. The token callback saves
 * any handed-back access token and expiry on that row and commits.
 */
using Garrofen.Airbnb;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using ServiceStack;
using ServiceStack.Caching;
using ServiceStack.Logging;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Handlers
{
    public class CancelAirbnbReservationRequestHandler : IHandleAsync<CancelAirbnbReservationRequest, bool>
    {
        private readonly ILog _log;

        private readonly IUnitOfWork _UnitOfWork;
        private readonly ICacheClient _cacheClient;

        public CancelAirbnbReservationRequestHandler(IUnitOfWork unitOfWork, ICacheClient cacheClient)
        {
            _UnitOfWork = unitOfWork;
            _cacheClient = cacheClient;
        }

        public async Task<bool> Handle(CancelAirbnbReservationRequest message)
        {
            Data.Models.Instelling setting = _UnitOfWork.Instelling.FindAll().FirstOrDefault();
            // Arguments go in the controller's order; SubReason and Reason, like MessageGuest and
            // MessageAirbnb, share types, so swapping them would still compile.
            var result = await AirbnbController.CancelReservation(setting, message.ConfirmationId, message.SubReason, message.MessageGuest, message.StatusType,
                message.Reason, message.MessageAirbnb,
                 code =>
                 {
                     setting.AirbnbnTokenExpiresAtUtc = System.DateTimeOffset.FromUnixTimeSeconds(code.expires_at).UtcDateTime;
                     setting.AirbnbAccesstoken = code.access_token;
                     _UnitOfWork.Instelling.Update(setting);
                     _UnitOfWork.Commit();
                 }, _cacheClient);

            return result;
        }
    }
}
