using System.Collections.Generic;

namespace Garrofen.Gateways
{
    /// <summary>
    /// The buildings the notification-status answer reports on.
    /// </summary>
    public class ResponseResult
    {
        public List<Building> Data { get; set; }
    }
}
