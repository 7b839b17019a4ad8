using System;
using Microsoft.WindowsAzure.Storage.Blob;

namespace Garrofen.Gateways.Interfaces.StorageBlob
{
    /// <summary>
    /// A blob container reached through a SAS token (IStorageBlobGateway.GetCloudBlobContainer), used for one batch of blobs.
    /// </summary>
    public sealed class SasBlobContainer : IDisposable
    {
        private CloudBlobContainer _container;

        public SasBlobContainer(CloudBlobContainer container)
        {
            _container = container;
        }

        public CloudBlockBlob GetBlockBlobReference(string blobName) => _container.GetBlockBlobReference(blobName);

        /// <summary>
        /// The token is not used any more after this.
        /// </summary>
        public void Dispose() => _container = null;
    }
}
