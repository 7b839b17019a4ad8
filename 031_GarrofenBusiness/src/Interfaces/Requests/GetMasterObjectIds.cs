/*
 * Passes a PlatformKey string and declares int[] as the result type.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetMasterObjectIds : IRespondWith<int[]>
    {
        public string PlatformKey { get; set; }
    }
}
