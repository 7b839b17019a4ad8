/*
 * Turns account, user and database administration calls into request objects for the injected
 * dispatcher. Only the rights lookup is awaited and returns a value. The other calls dispatch
 * synchronously and return nothing, so callers learn their outcome only through exceptions.
 */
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
        private readonly IDispatcher _dispatcher;
        public UserController(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }

        /// <summary>
        /// Disposing the controller also disposes the injected dispatcher, which therefore must not
        /// be used elsewhere afterwards.
        /// </summary>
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

        /// <summary>
        /// Arguments go into the request unvalidated; duplicate or unknown ids are left to the
        /// handler.
        /// </summary>
        public void AddUser(int accountId, string username) =>
            _dispatcher.Dispatch(new AddUserRequest { AccountId = accountId, UserName = username });

        public void RemoveUser(int accountId, int userId) =>
            _dispatcher.Dispatch(new RemoveUserRequest { AccountID = accountId, UserId = userId });

        public void EditUser(UserDto user) => _dispatcher.Dispatch(new EditUserRequest { User = user });

        public void AddDatabase(int databaseId, int userId) =>
            _dispatcher.Dispatch(new AddUserDatabaseRequest { DatabaseId = databaseId, UserId = userId });

        public void RemoveDatabase(int databaseId, int userId) =>
            _dispatcher.Dispatch(new RemoveUserDatabaseRequest { DatabaseId = databaseId, UserId = userId });

        /// <summary>
        /// isDefault is forwarded exactly as given, together with the database and user ids.
        /// </summary>
        public void ChangeDatabase(int databaseId, int userId, bool isDefault) =>
            _dispatcher.Dispatch(new ChangeDatabaseRequest { DatabaseId = databaseId, UserId = userId, IsDefault = isDefault });
    }
}
