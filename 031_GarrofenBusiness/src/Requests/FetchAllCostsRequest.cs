/*
 * Request typed to a List of ExtraKosten with optional filters: a changed-since time, a nullable
 * AlsoOffline flag, a Touroperator string and a platform key.
 */
using System;
using System.Collections.Generic;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class FetchAllCostsRequest : IRespondWith<List<ExtraKosten>>
    {
        public DateTime? ChangedSince { get; set; }
        public bool? AlsoOffline { get; set; }
        public string Touroperator { get; set; }
        public string PlatformKey { get; set; }
    }
}
