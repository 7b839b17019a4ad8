/*
 * Exposes feature lookups as asynchronous calls that each build a GetFeaturesRequest and hand it
 * to the injected dispatcher. The dispatcher's task is returned without being awaited. The
 * controller keeps no state besides that dispatcher, which it also disposes.
 */
using System.Data.Entity;
using Garrofen.Business.Interfaces;
using Garrofen.Data.Models;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Business.Requests;
using Garrofen.Messaging.Interfaces;
using static Garrofen.Shared.Extensions;
using Garrofen.Business.Helpers;

namespace Garrofen.Business
{
    public class FeaturesController : BusinessController, IFeaturesController
    {
        private readonly IDispatcher _dispatcher;

        public FeaturesController(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }

        /// <summary>
        /// Disposing the controller disposes the injected dispatcher too, so that dispatcher must
        /// not be used elsewhere afterwards. The null check only covers a controller built with a
        /// null dispatcher.
        /// </summary>
        public override void Dispose()
        {
            _dispatcher?.Dispose();
        }

        /// <summary>
        /// Returns the dispatcher's task directly instead of awaiting it, so any failure surfaces
        /// where the caller awaits. With the defaults, ChangedSince is null and both flags are
        /// false.
        /// </summary>
        public Task<List<Kenmerk>> GetAllFeatures(string platformKey, DateTime? changedSince = null, bool alsoOfflineFeatures = false, bool parkFeatures = false)
        {
            return _dispatcher.DispatchWithResultAsync(new GetFeaturesRequest()
            {
                OnlyFilterFeatures = false,
                ChangedSince = changedSince,
                AlsoOfflineFeatures = alsoOfflineFeatures,
                PlatformKey = platformKey,
                IsParkFeature = parkFeatures
            });
        }

        /// <summary>
        /// Builds the same request shape as GetAllFeatures, except that AlsoOfflineFeatures is
        /// fixed at false and changedSince must be supplied, though null is still accepted.
        /// </summary>
        public Task<List<Kenmerk>> GetFilterFeatures(string platformKey, DateTime? changedSince, bool parkFeatures = false)
        {
            return _dispatcher.DispatchWithResultAsync(new GetFeaturesRequest()
            {
                OnlyFilterFeatures = false,
                ChangedSince = changedSince,
                AlsoOfflineFeatures = false,
                PlatformKey = platformKey,
                IsParkFeature = parkFeatures
            });
        }
    }
}
