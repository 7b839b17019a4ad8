/*
 * Builds the session for a login by checking whether the caller is a connected account: the
 * caller's UserAuthId is matched against Klant records of type 1, then to a ConnectedOwners link,
 * then to the Klant that owns that link. When the whole chain resolves, the session carries the
 * owner's email and Openid. Otherwise it carries the request's own values.
 */
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using System.Linq;
using ServiceStack;
using ServiceStack.Auth;

namespace Garrofen.Business.Handlers
{
    public class AuthenticateOwnerRequestHandler : IHandle<AuthenticateOwnerRequest, IAuthSession>
    {

        #region Private Members
        private readonly ILog _log;
        private readonly IUnitOfWork _UnitOfWork;
        #endregion

        #region Public Methods
        public AuthenticateOwnerRequestHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public IAuthSession Handle(AuthenticateOwnerRequest message)
        {
            // Projecting to ID before FirstOrDefault yields 0 when no Klant matches, so 0 means
            // "not found" here.
            var ownerId = _UnitOfWork.Klant.FindAll().Where(k => k.Openid == message.UserAuthId && k.KlantType == 1).Select(k => k.ID).FirstOrDefault();
            if (ownerId != 0)
            {
                // When several links name this Klant, only the first one returned is used.
                var connectedOwner = _UnitOfWork.ConnectedOwners.FindWhere(c => c.ConnectedOwnerId == ownerId).FirstOrDefault();
                if (connectedOwner != null)
                {
                    var owner = _UnitOfWork.Klant.FindAll().Where(k => k.ID == connectedOwner.OwnerID).FirstOrDefault();
                    if (owner != null)
                    {
                        return new AuthUserSession
                        {
                            Email = owner.Email,
                            UserAuthId = owner.Openid
                        };
                    }
                }
            }


            // This is the fallback for every broken link in the chain, so an unconnected user
            // keeps their own identity.
            return new AuthUserSession
            {
                Email = message.Email,
                UserAuthId = message.UserAuthId
            };
        }
        #endregion
        
    }
}
