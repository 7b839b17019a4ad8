/*
 * Declares a disposable contract for user and account administration: fetching users and accounts,
 * editing them, removing an account, adding and creating databases, storing Airbnb tokens and
 * cleaning logins. Users and accounts travel as UserDto and AccountDto objects.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Models;

namespace Garrofen.Business.Interfaces
{
    public interface IAccountController : IDisposable
    {
        Task<List<UserDto>> FetchUsersAsync(string userName);
        List<UserDto> FetchUsers(string userName);
        Task<UserDto> FetchUser(int userId);
        Task<AccountDto> GetAccount(string userName, int databaseId);
        List<AccountDto> FetchAccounts();
        Task<List<AccountDto>> FetchAccountsAsync();
        Task EditAccount(AccountDto account, string changedByUserName);
        Task EditUser(UserDto user);
        void RemoveAccount(int accountId);
        Task AddDatabase(int accountId, string databasename, string displayName, int productId);
        void CreateDatabases();
        /// <summary>
        /// expiresAt is a long, unlike the three string values passed beside it.
        /// </summary>
        void SetAirbnbTokens(string refreshToken, string accessToken, long expiresAt, string userId);
        void CleanLogins();
    }
}
