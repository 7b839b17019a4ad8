/*
 * Creates Azure blob containers and tables when they do not exist yet, using the account from the
 * StorageConnectionString app setting. Each call blocks on the async SDK method through
 * AsyncHelpers.RunSync. Each returns true only when the resource was newly created.
 */
using System;
using System.Configuration;
using Garrofen.Gateways.Interfaces.StorageTable;
using Garrofen.Shared;
using Microsoft.WindowsAzure.Storage;
using Microsoft.WindowsAzure.Storage.Blob;
using Microsoft.WindowsAzure.Storage.Table;

namespace Garrofen.Gateways.StorageTable
{
    public class StorageCreator : IStorageCreator
    {
        private CloudStorageAccount _storageAccount;
        /// <summary>
        /// Field initialisers run before the constructor body, so this setting is already read when
        /// Parse runs. A missing or malformed value makes construction throw.
        /// </summary>
        private string _connectionString = ConfigurationManager.AppSettings["StorageConnectionString"];

        public StorageCreator()
        {
            _storageAccount = CloudStorageAccount.Parse(_connectionString);
        }

        public bool CreateBlobStorage(string name, bool publicAccess)
        {
            var blobClient = _storageAccount.CreateCloudBlobClient();
            CloudBlobContainer container = blobClient.GetContainerReference(name);
            if (publicAccess)
            {
                bool created = AsyncHelpers.RunSync(async () => await container.CreateIfNotExistsAsync());
                // Public read access for blobs is set only on a container created by this call. An
                // existing container keeps its permissions, and false is returned.
                if (created)
                {
                    AsyncHelpers.RunSync(async () =>
                        await container.SetPermissionsAsync(new BlobContainerPermissions
                        { PublicAccess = BlobContainerPublicAccessType.Blob }));
                }

                return created;
            }
            else
            {
                return AsyncHelpers.RunSync(async () => await container.CreateIfNotExistsAsync());
            }
        }

        public bool CreateTableStorage(string name)
        {
            var tableClient = _storageAccount.CreateCloudTableClient();
            CloudTable table = tableClient.GetTableReference(name);
            return AsyncHelpers.RunSync(async () => await table.CreateIfNotExistsAsync());
        }

    }
}
