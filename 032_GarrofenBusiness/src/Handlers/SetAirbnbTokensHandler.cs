/*
 * Stores Airbnb tokens. It copies the access token, refresh token and user id from the message
 * onto the first Instelling row, converts ExpiresAt from Unix seconds to a UTC DateTime, and
 * commits.
 */
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging;
using Garrofen.Messaging.Interfaces;
using Garrofen.Services.DbModel;
using ServiceStack.Logging;
using System;
using System.Linq;

namespace Garrofen.Business.Handlers
{
    public class SetAirbnbTokensHandler : IHandle<SetAirbnbTokens>
    {
        private readonly ILog _log;

        private readonly IUnitOfWork _UnitOfWork;

        public SetAirbnbTokensHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _log = ServiceStack.Logging.LogManager.GetLogger(GetType());
        }

        public void Handle(SetAirbnbTokens message)
        {
            // With no Instelling row, settings is null and the first assignment throws
            // NullReferenceException, so one row must exist.
            var settings = _UnitOfWork.Instelling.FindAll().FirstOrDefault();

            settings.AirbnbAccesstoken = message.AccessToken;
            settings.AirbnbRefreshtoken = message.RefreshToken;
            settings.AirbnbUseridstr = message.Userid;
            // ExpiresAt is Unix seconds; for example, 7200 becomes two hours after the epoch, in
            // UTC.
            settings.AirbnbnTokenExpiresAtUtc = DateTimeOffset.FromUnixTimeSeconds(message.ExpiresAt).UtcDateTime;
            _UnitOfWork.Instelling.Update(settings);
            _UnitOfWork.Commit();
        }
    }
}
