/*
 * Request typed to a List of Kenmerk, with switches for filter-only, offline and park features, an
 * optional changed-since time and a platform key.
 */
using System;
using System.Collections.Generic;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class GetFeaturesRequest : IRespondWith<List<Kenmerk>>
    {
        public bool OnlyFilterFeatures { get; set; }

        public bool AlsoOfflineFeatures { get; set; }
        public DateTime? ChangedSince { get; set; }
        public string PlatformKey { get; set; }
        public bool IsParkFeature { get; set; }
    }
}
