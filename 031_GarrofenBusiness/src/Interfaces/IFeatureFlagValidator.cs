/*
 * Declares a disposable contract for synchronous feature flag checks and lists, each offered with
 * and without a database name.
 */
using System;
using System.Collections.Generic;

namespace Garrofen.Business.Interfaces
{
    public interface IFeatureFlagValidator: IDisposable
    {
        /// <summary>
        /// The overload without databaseName takes no database argument.
        /// </summary>
        bool IsFeatureFlagEnabled(string featureFlag);
        bool IsFeatureFlagEnabled(string databaseName, string featureFlag);
        List<string> GetFeatureFlags(string databaseName);
        List<string> GetFeatureFlags();
    }
}
