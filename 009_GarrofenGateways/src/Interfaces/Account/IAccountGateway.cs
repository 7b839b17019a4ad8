/*
 * Looks up one account by name asynchronously, or all accounts synchronously.
 */
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Garrofen.Gateways.Interfaces.Account
{
    public interface IAccountGateway
    {
        Task<Account> GetAccount(string accountName);
        IEnumerable<Account> GetAccounts();
    }
}
