/*
 * Manages users per account and their database links, and reads UserRightDto by account name; it
 * also declares the UserType, ProcessConnectedOwnerAction and PaymentProvider enums.
 */
using Garrofen.Business.Interfaces.Models;

namespace Garrofen.Business.Interfaces;

using System;
using System.Threading.Tasks;

public interface IUserController : IDisposable
{
    void AddUser(int accountId, string username);

    void RemoveUser(int accountId, int userId);

    void EditUser(UserDto user);

    void AddDatabase(int databaseId, int userId);

    void RemoveDatabase(int databaseId, int userId);

    void ChangeDatabase(int databaseId, int userId, bool isDefault);

    Task<UserRightDto> GetUserRights(string garrofenAccountName);
}
public enum UserType
{
    None,
    Admin,
    Owner,
    User,
}

public enum ProcessConnectedOwnerAction
{
    Read,
    Add,
    Delete
}
/// <summary>
/// The values are explicit and 2 is not assigned, so casting 2 to PaymentProvider gives a value
/// with no named member.
/// </summary>
public enum PaymentProvider
{
    None = 0,
    Mollie = 1,
    Buckaroo = 3,
    Ccv = 4
}
