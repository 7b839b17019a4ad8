/*
 * Accepts or declines an Airbnb reservation. It passes the first Instelling row, the confirmation
 * id, the reason, the guest message and the Accepted flag to AirbnbController.AcceptReservation
 * and returns the boolean result. The callback writes any access token and expiry the controller
 * hands to it onto that same row and commits, so later reads of the row see the new token.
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
    public class AcceptAirbnbReservationRequestHandler : IHandleAsync<AcceptAirbnbReservationRequest, bool>
    {
        private readonly ILog _log;

        private readonly IUnitOfWork _UnitOfWork;
        private readonly ICacheClient _cacheClient;

        public AcceptAirbnbReservationRequestHandler(IUnitOfWork unitOfWork, ICacheClient cacheClient)
        {
            _UnitOfWork = unitOfWork;
            _cacheClient = cacheClient;
        }

        public async Task<bool> Handle(AcceptAirbnbReservationRequest message)
        {
            Data.Models.Instelling setting = _UnitOfWork.Instelling.FindAll().FirstOrDefault();
            var result = await AirbnbController.AcceptReservation(setting, message.ConfirmationId, message.Reason,
                message.MessageGuest, message.Accepted,
                 code =>
                 {
                     // expires_at is Unix seconds, and FromUnixTimeSeconds turns it into a UTC
                     // DateTime; for example, 3600 gives one hour after the epoch.
                     setting.AirbnbnTokenExpiresAtUtc = System.DateTimeOffset.FromUnixTimeSeconds(code.expires_at).UtcDateTime;
                     setting.AirbnbAccesstoken = code.access_token;
                     _UnitOfWork.Instelling.Update(setting);
                     _UnitOfWork.Commit();
                 }, _cacheClient);

            return result;
        }
    }
}
