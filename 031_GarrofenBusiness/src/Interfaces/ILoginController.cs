/*
 * Declares the disposable account contract. Login and LoginAuth return a LoginResult, and
 * MasterLogin returns a UserType. It also covers password reset and change, user lookup, and
 * per-database operations keyed by user name and database id. The two ChangePassword overloads
 * differ: one takes the original password and a confirmation, the other only the new password.
 * GetDatabase, RefreshDatabase and LogoutDatabase also take a userIdentifier string.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Business.Requests;
using Garrofen.Dto;

namespace Garrofen.Business.Interfaces
{
    public interface ILoginController : IDisposable
    {
        Task<LoginResult> Login(string username, string password, bool isV2);

        /// <summary>
        /// Takes no password, unlike Login; both accept the isV2 flag.
        /// </summary>
        Task<LoginResult> LoginAuth(string username, bool isV2);

        Task<UserType> MasterLogin(string username, string password);

        Task<ResetPasswordResult> ResetPassword(string email);

        Task<ChangePasswordResult> ChangePassword(string email, string originalPassword, string newPassword, string newPasswordConformation);

        Task<ChangePasswordResult> ChangePassword(string email, string newPassword);

        Task<UserDto> Getuser(string email);
        /// <summary>
        /// GiveSupportAccess takes a password and UpdateSupportAccess does not; both take a
        /// databaseId and a changeAccess flag.
        /// </summary>
        Task<bool> GiveSupportAccess(string username, string password, int databaseId, bool changeAccess);
        Task<bool> UpdateSupportAccess(string username, int databaseId, bool changeAccess);
        Task<List<DatabaseDto>> GetDatabases(string userName);
        Task<DatabaseDto> GetDatabase(string userName, int databaseID, string userIdentifier);
        Task<bool> RefreshDatabase(string userName, int databaseID, string userIdentifier);
        Task<bool> LogoutDatabase(string userName, int databaseID, string userIdentifier);
        Task SaveDatabaseAccessReason(string databaseAccessReason, int databaseId, string username);
    }
}
