/*
 * Turns each login and account operation into a request object for the dispatcher and returns the
 * handler's result unchanged, so checking and authentication happen in the handlers. Several
 * requests are reused with different flags: LoginRequest serves password login, Auth login and
 * Getuser, and ChangePasswordRequest serves both the ordinary change and the Auth0-flagged change.
 * The dispatcher is disposed together with this controller.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Garrofen.Business
{
    public class LoginController : BusinessController, ILoginController
    {
        private readonly IDispatcher _dispatcher;

        public LoginController(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }

        public override void Dispose()
        {
            _dispatcher?.Dispose();
        }

        /// <summary>
        /// The new password and its confirmation travel separately in the request; nothing here
        /// compares them.
        /// </summary>
        public async Task<ChangePasswordResult> ChangePassword(string email, string originalPassword, string newPassword, string newPasswordConformation)
        {
            var result = await _dispatcher.DispatchWithResultAsync(new ChangePasswordRequest
            {
                Email = email,
                OriginalPassword = originalPassword,
                NewPassword = newPassword,
                NewPasswordConfirm = newPasswordConformation
            });

            return result;
        }

        public async Task<UserType> MasterLogin(string username, string password)
        {
            var result = await _dispatcher.DispatchWithResultAsync(new MasterLoginRequest()
            {
                UserName = username,
                Password = password
            });

            return result;
        }

        public async Task<ResetPasswordResult> ResetPassword(string email)
        {
            var result = await _dispatcher.DispatchWithResultAsync(new ResetPasswordRequest
            {
                Email = email
            });

            return result;
        }

        public async Task<LoginResult> Login(string username, string password, bool isV2)
        {
            var result = await _dispatcher.DispatchWithResultAsync(new LoginRequest()
            {
                UserName = username,
                Password = password,
                IsV2 = isV2
            });

            return result;
        }

        /// <summary>
        /// Sends no password; the request sets Auth instead, with the same IsV2 switch as Login.
        /// </summary>
        public async Task<LoginResult> LoginAuth(string username, bool isV2)
        {
            var result = await _dispatcher.DispatchWithResultAsync(new LoginRequest()
            {
                UserName = username,
                Auth = true,
                IsV2 = isV2
            });

            return result;
        }

        /// <summary>
        /// Sends the password along with the access change, whereas UpdateSupportAccess below sends
        /// the same fields without one.
        /// </summary>
        public async Task<bool> GiveSupportAccess(string username, string password, int databaseId, bool changeAccess)
        {

            var result = await _dispatcher.DispatchWithResultAsync(new GiveSupportAccessRequest
            {
                UserName = username,
                Password = password,
                DatabaseId = databaseId,
                ChangeAccess = changeAccess
            });

            return result;
        }
        public async Task<bool> UpdateSupportAccess(string username, int databaseId, bool changeAccess)
        {

            var result = await _dispatcher.DispatchWithResultAsync(new UpdateSupportAccessRequest
            {
                UserName = username,
                DatabaseId = databaseId,
                ChangeAccess = changeAccess
            });

            return result;
        }

        public async Task<List<DatabaseDto>> GetDatabases(string userName)
        {
            var result = await _dispatcher.DispatchWithResultAsync(new GetDatabasesRequest()
            {
                UserName = userName,
            });
            return result;
        }

        /// <summary>
        /// GetDatabase, RefreshDatabase and LogoutDatabase each send the user name, database id and
        /// user identifier, and they return the handler's answer as is.
        /// </summary>
        public async Task<DatabaseDto> GetDatabase(string userName, int databaseID, string userIdentiefier)
        {
            var result = await _dispatcher.DispatchWithResultAsync(new GetDatabaseRequest()
            {
                UserName = userName,
                DatabaseID = databaseID,
                UserIdentifier = userIdentiefier
            });
            return result;
        }

        public async Task<bool> RefreshDatabase(string userName, int databaseID, string userIdentiefier)
        {
            var result = await _dispatcher.DispatchWithResultAsync(new RefreshDatabaseRequest()
            {
                UserName = userName,
                DatabaseID = databaseID,
                UserIdentifier = userIdentiefier
            });

            return result;
        }

        public async Task<bool> LogoutDatabase(string userName, int databaseID, string userIdentiefier)
        {
            var result = await _dispatcher.DispatchWithResultAsync(new LogoutDatabaseRequest()
            {
                UserName = userName,
                DatabaseID = databaseID,
                UserIdentifier = userIdentiefier
            });
            return result;
        }

        /// <summary>
        /// Sets fromAuth0 and uses newPassword as both the new value and its confirmation, so no
        /// original password is supplied and the two always match.
        /// </summary>
        public async Task<ChangePasswordResult> ChangePassword(string email, string newPassword)
        {
            var result = await _dispatcher.DispatchWithResultAsync(new ChangePasswordRequest()
            {
                Email = email,
                fromAuth0 = true,
                NewPassword = newPassword,
                NewPasswordConfirm = newPassword
            });

            return result;
        }

        /// <summary>
        /// Reuses the Auth login request without setting IsV2; when the handler's Result is true
        /// the caller gets a user with only UserName filled, otherwise null.
        /// </summary>
        public async Task<UserDto> Getuser(string email)
        {
            var result = await _dispatcher.DispatchWithResultAsync(new LoginRequest()
            {
                UserName = email,
                Auth = true
            });
            if (result.Result)
            {
                return new UserDto { UserName = email };
            }
            return null;
        }

        /// <summary>
        /// Only the dispatch is awaited, and no outcome is returned to the caller.
        /// </summary>
        public async Task SaveDatabaseAccessReason(string databaseAccessReason, int databaseId, string username)
        {
            var result = new SaveDatabaseAccessReasonRequest
            {
                DatabaseAccessReason = databaseAccessReason,
                DatabaseId = databaseId,
                Username = username
            };

            await _dispatcher.DispatchAsync(result);
        }
    }



}
