/*
 * Looks up a List<Accommodatie> by a single TorCode string, null until a caller assigns it.
 */
using System.Collections.Generic;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetAccommodationsForTorCode : IRespondWith<List<Accommodatie>>
    {
        public string TorCode { get; set; }
    }
}
