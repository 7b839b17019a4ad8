/*
 * Requests a List<Partner> from the Garrofen.Dto.TOR namespace, keyed by an int TorType and a
 * Database name.
 */
using System.Collections.Generic;
using Garrofen.Dto.TOR;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetAccommodationsInTorRequest : IRespondWith<List<Partner>>
    {
        public int TorType { get; set; }

        public string Database { get; set; }
    }
}
