/*
 * Handles account, user and database administration by wrapping each operation in a request and
 * passing it to the injected dispatcher. Commands such as adding a database or removing an account
 * return nothing, while queries return the DTOs the dispatcher produces. The async methods await
 * the dispatch, so a failure shows up when their task is awaited. The synchronous variants block
 * on Dispatch or DispatchWithResult instead. The dispatcher is the only state and is disposed with
 * the controller.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using AccountDto = Garrofen.Business.Interfaces.AccountDto;
using UserDto = Garrofen.Business.Interfaces.UserDto;

namespace Garrofen.Business
{
    public class AccountController : BusinessController, IAccountController
    {
        /// <summary>
        /// Injected once through the constructor without a null check. Only Dispose tolerates a
        /// null value.
        /// </summary>
        private readonly IDispatcher _dispatcher;
        public AccountController(IDispatcher dispatcher) => _dispatcher = dispatcher;

        /// <summary>
        /// Awaits the dispatch instead of returning its task, so even an exception the dispatcher
        /// throws synchronously is captured in this method's task.
        /// </summary>
        public async Task AddDatabase(int accountId, string databasename, string displayName, int productId)
        {
            await _dispatcher.DispatchAsync(new AddDatabaseRequest
            {
                AccountID = accountId,
                DatabaseName = databasename,
                DisplayName = displayName,
                ProductId = productId 
            });
        }

        /// <summary>
        /// Sends CreateDatabaseRequest with no data set on it and blocks until Dispatch returns.
        /// </summary>
        public void CreateDatabases() => _dispatcher.Dispatch(new CreateDatabaseRequest());

        public void RemoveAccount(int accountId) => _dispatcher.Dispatch(new RemoveAccountRequest { AccountID = accountId });

        /// <summary>
        /// Disposing the controller also disposes the injected dispatcher, so that dispatcher must
        /// not be used elsewhere afterwards.
        /// </summary>
        public override void Dispose()
        {
            _dispatcher?.Dispose();
        }

        /// <summary>
        /// changedByUserName travels in the same request as the account, so the edit and the name
        /// of whoever made it are dispatched together.
        /// </summary>
        public async Task EditAccount(AccountDto account, string changedByUserName)
        {
            await _dispatcher.DispatchAsync(new EditAccountRequest
            {
                Account = account,
                ChangedByUserName = changedByUserName
            });
        }

        public async Task EditUser(UserDto user)
        {
            await _dispatcher.DispatchAsync(new EditUserRequest { User = user });
        }

        /// <summary>
        /// Looks up an account by user name together with a database id. The result comes back
        /// exactly as the dispatcher produced it, null included.
        /// </summary>
        public async Task<AccountDto> GetAccount(string userName, int databaseId)
        {
            var account = await _dispatcher.DispatchWithResultAsync(new GetAccountRequest
            {
                UserName = userName,
                DatabaseId = databaseId
            });

            return account;
        }

        /// <summary>
        /// FetchAccountsAsync and FetchAccounts send the same empty request; choose by whether the
        /// caller can await.
        /// </summary>
        public async Task<List<AccountDto>> FetchAccountsAsync()
        {
            var accounts = await _dispatcher.DispatchWithResultAsync(new FetchAccountsRequest());

            return accounts;
        }

        public List<AccountDto> FetchAccounts() => _dispatcher.DispatchWithResult(new FetchAccountsRequest());
        
        public async Task<UserDto> FetchUser(int userId)
        {
            var user = await _dispatcher.DispatchWithResultAsync(new FetchUserRequest
            {
                UserId = userId
            });

            return user;
        }

        /// <summary>
        /// The string argument named userId is assigned to the request's UserName property. The
        /// synchronous FetchUsers below does the same.
        /// </summary>
        public async Task<List<UserDto>> FetchUsersAsync(string userId)
        {
            var user = await _dispatcher.DispatchWithResultAsync(new FetchUsersRequest
            {
                UserName = userId
            });

            return user;
        }

        public List<UserDto> FetchUsers(string userId) => _dispatcher.DispatchWithResult(new FetchUsersRequest
        {
            UserName = userId
        });

        /// <summary>
        /// Sends the refresh token, the access token, the expiry as a long and the user id in one
        /// request. None of the values is checked or altered here.
        /// </summary>
        public void SetAirbnbTokens(String refreshToken, String accessToken, long expiresAt, String userId) =>
            _dispatcher.Dispatch(new SetAirbnbTokens
            {
                RefreshToken = refreshToken,
                AccessToken = accessToken,
                ExpiresAt = expiresAt,
                Userid = userId
            });

        /// <summary>
        /// Sends CleanLoginsRequest with no data set on it and blocks until Dispatch returns.
        /// </summary>
        public void CleanLogins() => _dispatcher.Dispatch(new CleanLoginsRequest());
    }
}
