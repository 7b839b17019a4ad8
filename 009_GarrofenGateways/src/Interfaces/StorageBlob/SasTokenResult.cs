using System;

namespace Garrofen.Gateways.Interfaces.StorageBlob
{
    /// <summary>
    /// A shared access signature (query string, starting with '?') on a blob container.
    /// </summary>
    public class SasTokenResult
    {
        public Uri ContainerUri { get; set; }
        public string SasToken { get; set; }
    }
}
