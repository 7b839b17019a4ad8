/*
 * Declares the session on the services database: one repository per set, with Commit or
 * CommitAsync writing the changes made through them.
 */
using System;
using System.Threading.Tasks;
using Garrofen.Services.DbModel;

namespace Garrofen.Data.Interfaces
{
    /// <summary>
    /// Session on the services database (accounts, users, databases, products, feature flags).
    /// </summary>
    public interface IServicesUnitOfWork : IDisposable
    {
        /// <summary>
        /// This Account is Garrofen.Services.DbModel.Account, not the Models.Account that
        /// IUnitOfWork exposes.
        /// </summary>
        IRepository<Account> Account { get; }
        IRepository<UserIdentity> User { get; }
        IRepository<DB> Database { get; }
        IRepository<DBUsers> DBUsers { get; }
        IRepository<UserDatabase> UserDatabase { get; }
        IRepository<Product> Product { get; }
        IRepository<FeatureFlag> FeatureFlag { get; }
        IRepository<FeatureFlagProduct> FeatureFlagProduct { get; }
        IRepository<DatabaseAccessReason> DatabaseAccessReason { get; }
        int Commit();
        Task<int> CommitAsync();
    }
}
