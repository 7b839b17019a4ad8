/*
 * Asks for a List<Accommodatie> by an int Eigenaar and a PlatformKey string, both at type defaults
 * until set.
 */
using System.Collections.Generic;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetAccommodationsForEigenaarRequest : IRespondWith<List<Accommodatie>>
    {
        public int Eigenaar { get; set; }

        public string PlatformKey { get; set; }
    }
}
