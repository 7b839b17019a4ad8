/*
 * Request typed to a List of ExtraKosten with one OnlyBaseInfo flag, false by default.
 */
using System.Collections.Generic;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class GetAllExtraKostenRequest : IRespondWith<List<ExtraKosten>>
    {
        public bool OnlyBaseInfo { get; set; }
    }
}
