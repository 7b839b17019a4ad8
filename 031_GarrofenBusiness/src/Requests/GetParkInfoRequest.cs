/*
 * Query answered with a list of ParkInfo. Its only constructor requires the platform key, and the
 * key can still be replaced afterwards through the setter.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;

namespace Garrofen.Business.Requests
{
    public class GetParkInfoRequest : IRespondWith<List<ParkInfo>>
    {
        public GetParkInfoRequest(string platformKey)
        {
            PlatformKey = platformKey;
        }

        public string PlatformKey { get; set; }
    }
}
