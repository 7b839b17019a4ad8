/*
 * Declares a disposable contract that reads Kenmerk features for a platform key, optionally from a
 * change date and for parks.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces
{
    public interface IFeaturesController : IDisposable
    {
        Task<List<Kenmerk>> GetAllFeatures(string platformKey, DateTime? changedSince = null, bool alsoOfflineFeatures = false, bool parkFeatures = false);
        /// <summary>
        /// Unlike GetAllFeatures, changedSince has no default here and must be passed, even if
        /// null.
        /// </summary>
        Task<List<Kenmerk>> GetFilterFeatures(string platformKey, DateTime? changedSince, bool parkFeatures = false);
    }
}
