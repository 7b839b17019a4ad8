using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Business.Requests;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System;
using System.Threading.Tasks;

namespace Garrofen.Business
{
    public partial class UserController : BusinessController, IUserController
    {
        /// <summary>
        /// Owned by this controller and disposed in Dispose.
        /// </summary>
        private readonly IDispatcher _dispatcher;
        public UserController(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }

        public override void Dispose()
        {
            _dispatcher?.Dispose();
        }

        /// <summary>
        /// Looks up the rights of the account named garrofenAccountName; the name is passed on as
        /// given, so empty or unknown names are left to the request handler.
        /// </summary>
        public async Task<UserRightDto> GetUserRights(string garrofenAccountName)
        {
            return await _dispatcher.DispatchWithResultAsync(new GetUserRightsRequest()
            {
                GarrofenAccountName = garrofenAccountName
            });
        }
    }
}
