/*
 * Declares a disposable contract that returns the feature flag names for a database chosen by name
 * or by int id.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Garrofen.Business.Interfaces
{
    public interface IFeatureFlagController: IDisposable
    {
        Task<IEnumerable<string>> GetFeatureFlags(string databasename);
        Task<IEnumerable<string>> GetFeatureFlags(int databaseId);
    }
}
