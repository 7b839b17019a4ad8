/*
 * Wraps one Azure blob storage account and a default container behind sync and async file
 * operations. A gateway is configured by ForType, which picks a connection string and default
 * container, and then by Build, which creates the blob client. Operations that reach the client
 * fail while it is still unset. Each file operation resolves its container from the given name or
 * the default, creates it if missing, and then works on a block blob reference. Synchronous
 * methods run the async storage calls through AsyncHelpers.RunSync, and because ForType and Build
 * change instance fields, reconfiguring a shared instance changes it for every holder.
 */
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.IO;
using System.Threading.Tasks;
using Microsoft.Extensions.Configuration;
using Garrofen.Gateways.Interfaces.StorageBlob;
using Microsoft.WindowsAzure.Storage;
using Microsoft.WindowsAzure.Storage.Auth;
using Microsoft.WindowsAzure.Storage.Blob;

namespace Garrofen.Gateways.StorageQueue
{
    public class StorageBlobGateway : IStorageBlobGateway
    {
        /// <summary>
        /// Set by ForType from a configuration key and read only by Build.
        /// </summary>
        private string _connectionString;

        /// <summary>
        /// Default container used whenever a method's containerName is null; set by ForType.
        /// </summary>
        private string _containerName;

        /// <summary>
        /// Created by Build from the connection string; every container lookup except the one in
        /// GetCloudBlobContainer goes through it.
        /// </summary>
        private CloudBlobClient _blobClient;

        private readonly IConfiguration _configuration;

        public StorageBlobGateway(IConfiguration configuration)
        {
            _configuration = configuration;
        }

        public void UploadFile(string fileName, string contentType, Stream stream, string containerName = null)
        {
            // Resolving the blob first creates its container if that container does not exist.
            var blockBlob = GetBlockBlob(fileName, containerName);

            // Set before the upload so the content type is sent together with the blob data.
            blockBlob.Properties.ContentType = contentType;

            AsyncHelpers.RunSync(async () =>
            {
                await blockBlob.UploadFromStreamAsync(stream);
            });
        }

        public async Task UploadFileAsync(string fileName, string contentType, Stream stream, string containerName = null)
        {
            var blockBlob = await GetBlockBlobAsync(fileName, containerName);

            blockBlob.Properties.ContentType = contentType;

            await blockBlob.UploadFromStreamAsync(stream);
        }

        public void UploadText(string fileName, string content, string containerName = null, TimeSpan? timeout = null)
        {
            var blockBlob = GetBlockBlob(fileName, containerName);

            BlobRequestOptions timeoutRequestOptions = null;

            // Without a timeout the options stay null and the client's default request options
            // apply; with one, the client-side total time and the server-side timeout both use the
            // same value.
            if (timeout.HasValue)
            {
                timeoutRequestOptions = new BlobRequestOptions { MaximumExecutionTime = timeout, ServerTimeout = timeout };
            }

            AsyncHelpers.RunSync(async () =>
            {
                // A null encoding lets the library use its default text encoding.
                await blockBlob.UploadTextAsync(content, encoding: null, accessCondition: null, options: timeoutRequestOptions, operationContext: null);
            });
        }

        public async Task UploadTextAsync(string fileName, string content, string containerName = null)
        {
            var blockBlob = await GetBlockBlobAsync(fileName, containerName);
            // Unlike UploadText, this overload takes no timeout and always uses the default
            // request options.
            await blockBlob.UploadTextAsync(content);
        }


        public string DownloadText(string fileName, string containerName = null)
        {
            var blockBlob = GetBlockBlob(fileName, containerName);

            // Blocks until the whole blob has been read as text; a missing blob surfaces as a
            // storage exception.
            return AsyncHelpers.RunSync(async () =>
            {
                return await blockBlob.DownloadTextAsync();
            });
        }

        public async Task<string> DownloadTextAsync(string fileName, string containerName = null)
        {
            var blockBlob = await GetBlockBlobAsync(fileName, containerName);       
            return await blockBlob.DownloadTextAsync();
        }

        public string CreateSASToken(string filename, SharedAccessBlobPermissions permissions, DateTime expiryTime, string containerName = null)
        {
            // Resolving the blob creates its container if missing, even though the token itself is
            // signed locally.
            var blob = GetBlockBlob(filename, containerName);

            var policy = new SharedAccessBlobPolicy()
            {
                Permissions = permissions,
                SharedAccessExpiryTime = expiryTime
            };

            // Returns only the query-string token, not the blob URL, so the caller must append it
            // to the blob's URI. No start time is set, so the token is valid from issue until
            // expiryTime.
            return blob.GetSharedAccessSignature(policy);
        }

        public async Task<string> CreateContainerSASToken(string containerName, SharedAccessBlobPermissions permissions, DateTime expiryTime)
        {
            // Here the container name is required, with no fallback to the default, and the
            // container is created if missing.
            var container = await CreateIfNotExists(containerName);

            string uriString = container.Uri.ToString();
            string sig = container.GetSharedAccessSignature(new SharedAccessBlobPolicy()
                {
                    Permissions = permissions,
                    SharedAccessExpiryTime = expiryTime
                });

            // Unlike CreateSASToken, the result is a complete URL: the container URI followed
            // directly by the signature's query string.
            return uriString + sig;
        }

        public byte[] DownloadFile(string fileName, string containerName = null)
        {
            var blockBlob = GetBlockBlob(fileName, containerName);

            // The whole blob is held in memory, and ToArray then copies it out, so the buffer and
            // a copy of the same size exist at the end.
            using (var ms = new MemoryStream())
            {
                AsyncHelpers.RunSync(async () =>
                {
                    await blockBlob.DownloadToStreamAsync(ms);
                });

                return ms.ToArray();
            }
        }

        public async Task<byte[]> DownloadFileAsync(string fileName, string containerName = null)
        {
            // Resolves the blob through the synchronous helper, so the container check and
            // creation block the calling thread before the download is awaited.
            var blockBlob = GetBlockBlob(fileName, containerName);

            using (var ms = new MemoryStream())
            {
                await blockBlob.DownloadToStreamAsync(ms);

                return ms.ToArray();
            }
        }

        public void DownloadToStream(string fileName, MemoryStream memoryStream, string containerName = null)
        {
            var blockBlob = GetBlockBlob(fileName, containerName);

            // Writes at the stream's current position and leaves the position at the end, so the
            // caller has to rewind the stream before reading the content.
            AsyncHelpers.RunSync(async () =>
            {
                await blockBlob.DownloadToStreamAsync(memoryStream);
            });
        }

        /// <summary>
        /// Checks existence first so the create request is only sent when the container is absent;
        /// CreateIfNotExistsAsync still tolerates a container that appears in between.
        /// </summary>
        private async Task<CloudBlobContainer> CreateIfNotExists(string containerName)
        {
            var container = _blobClient.GetContainerReference(containerName);

            if (!await container.ExistsAsync())
            {
                await container.CreateIfNotExistsAsync();
            }

            return container;
        }

        public async Task<string[]> GetFilenames(string containerName = null)
        {
            // Falls back to the default container set by ForType.
            string requestedContainerName = containerName ?? _containerName;

            var container = await CreateIfNotExists(requestedContainerName);

            List<string> result = new List<string>();

            BlobContinuationToken continuationToken = null;

            do
            {
                // A flat listing with no prefix returns every blob, including blobs under virtual
                // folders, one page per request; the continuation token keeps the loop going until
                // the service reports no further page.
                var part = await container.ListBlobsSegmentedAsync(null, true, BlobListingDetails.None, null, continuationToken, null, null);
                continuationToken = part.ContinuationToken;

                foreach (var item in part.Results)
                {
                    // Stores each blob's full primary URI rather than its bare name; an empty
                    // container yields an empty array.
                    result.Add(item.StorageUri.PrimaryUri.ToString());
                }
            } while (continuationToken != null);

            return result.ToArray();
        }

        public async Task DownloadToStreamAsync(string fileName, MemoryStream memoryStream, string containerName = null)
        {
            var blockBlob = await GetBlockBlobAsync(fileName, containerName);
            await blockBlob.DownloadToStreamAsync(memoryStream);            
        }

        public void DeleteFile(string fileName, string containerName = null)
        {
            var blockBlob = GetBlockBlob(fileName, containerName);

            AsyncHelpers.RunSync(async () =>
            {
                // Deletes only if present, so a missing blob is not an error; the returned flag is
                // discarded.
                return await blockBlob.DeleteIfExistsAsync();
            });
        }

        public bool FileExists(string fileName, string containerName = null)
        {
            // Resolving the blob creates the container if missing, so checking a file in an absent
            // container leaves an empty container behind.
            var blockBlob = GetBlockBlob(fileName, containerName);

            return AsyncHelpers.RunSync(async () =>
            {
                return await blockBlob.ExistsAsync();
            });
        }

        public DateTimeOffset? FileLastModified(string fileName, string containerName = null)
        {
            var blockBlob = GetBlockBlob(fileName, containerName);

            AsyncHelpers.RunSync(async () =>
            {
                // Properties are only filled after the attributes are fetched; for a missing blob
                // this call throws rather than the method returning null.
                await blockBlob.FetchAttributesAsync();
            });

            return blockBlob.Properties.LastModified;
        }

        /// <summary>
        /// Async counterpart of GetBlockBlob: it picks the given or default container and makes
        /// sure it exists, while getting the blob reference itself sends no request.
        /// </summary>
        private async Task<CloudBlockBlob> GetBlockBlobAsync(string fileName, string containerName)
        {
            string requestedContainerName = containerName ?? _containerName;
            var container = await CreateIfNotExists(requestedContainerName);
            return container.GetBlockBlobReference(fileName);
        }

        /// <summary>
        /// Blocks on the container check and creation so synchronous callers receive a ready
        /// reference.
        /// </summary>
        private CloudBlockBlob GetBlockBlob(string fileName, string containerName)
        {
            string requestedContainerName = containerName ?? _containerName;

            var container = AsyncHelpers.RunSync(async () =>
            {
                return await CreateIfNotExists(requestedContainerName);
            });

            return container.GetBlockBlobReference(fileName);
        }

        public string GetPublicUrl(string fileName, DateTimeOffset expiryTime, string containerName = null)
        {
            CloudBlockBlob blob = GetBlockBlob(fileName, containerName);

            // A read-only token with no start time, valid until expiryTime.
            SharedAccessBlobPolicy adHocSAS = new SharedAccessBlobPolicy()
            {
                SharedAccessExpiryTime = expiryTime,
                Permissions = SharedAccessBlobPermissions.Read
            };

            string sasBlobToken = blob.GetSharedAccessSignature(adHocSAS);

            // The result is the blob URL followed by the token, which can be used directly for a
            // download until the token expires.
            return blob.Uri?.ToString() + sasBlobToken;
        }

        /// <summary>
        /// Sets the connection string and default container for a storage area and returns this for
        /// chaining into Build. Documents and Emails share one connection string but use different
        /// containers. Any type not listed throws.
        /// </summary>
        public StorageBlobGateway ForType(StorageBlobGatewayType type)
        {
            switch (type)
            {
                case StorageBlobGatewayType.Reports:
                    {
                        _connectionString = _configuration["ReportsStorageConnectionString"];
                        _containerName = "exported";

                        return this;
                    }
                case StorageBlobGatewayType.Reservations:
                    {
                        _connectionString = _configuration["ChannelManagerFunctionsStorageConnectionString"];
                        _containerName = "reservations";

                        return this;
                    }
                case StorageBlobGatewayType.Documents:
                    {
                        _connectionString = _configuration["DocumentsFunctionsStorageConnectionString"];
                        _containerName = "documents";

                        return this;
                    }
                case StorageBlobGatewayType.Emails:
                    {
                        _connectionString = _configuration["DocumentsFunctionsStorageConnectionString"];
                        _containerName = "emails";

                        return this;
                    }
                case StorageBlobGatewayType.Angular:
                    {
                        _connectionString = _configuration["AngularStorageConnectionString"];
                        _containerName = "uploads";

                        return this;
                    }
                case StorageBlobGatewayType.Bookkeeping:
                    {
                        _connectionString = _configuration["BookkeepingFunctionsStorageConnectionString"];
                        _containerName = "bookkeeping-context";

                        return this;
                    }
                case StorageBlobGatewayType.Content:
                    {
                        _connectionString = _configuration["ContentChangesConnectionString"];
                        _containerName = "standaard";

                        return this;
                    }
                case StorageBlobGatewayType.AttachmentsMyReservationsAndHosting:
                    {
                        _connectionString = _configuration["AttachmentsStorageConnectionString"];
                        _containerName = "attachments";

                        return this;
                    }
                default: throw new ArgumentOutOfRangeException("StorageBlobGatewayType " + type.ToString() + " is not supported");
            }
        }

        public SasTokenResult GetSasToken(bool read, bool write, bool list)
        {
            var container = _blobClient.GetContainerReference(_containerName);
            // Each flag adds permissions, and write grants both Write and Create; for example,
            // read and list give Read|List, while all three false give a token with no
            // permissions.
            var permissions = (read ? SharedAccessBlobPermissions.Read : 0) | (write ? SharedAccessBlobPermissions.Write | SharedAccessBlobPermissions.Create : 0)
                | (list ? SharedAccessBlobPermissions.List : 0);
            // The token lasts one hour from now and targets the default container, which this
            // method does not create.
            var sas = container.GetSharedAccessSignature(new SharedAccessBlobPolicy { Permissions = permissions, SharedAccessExpiryTime = DateTime.UtcNow.AddHours(1) });
            return new SasTokenResult { ContainerUri = container.Uri, SasToken = sas };
        }

        public SasBlobContainer GetCloudBlobContainer(SasTokenResult token, bool createIfNotExists)
        {
            // Uses only the SAS token as credentials, so what this container reference may do is
            // limited by that token's permissions and expiry.
            var container = new CloudBlobContainer(token.ContainerUri, new StorageCredentials(token.SasToken));
            if (createIfNotExists)
            {
                // Runs synchronously; when createIfNotExists is false the container is assumed to
                // exist.
                container.CreateIfNotExists();
            }
            return new SasBlobContainer(container);
        }

        public StorageBlobGateway Build()
        {
            // Parse throws on a missing or malformed connection string, so ForType must run first
            // with a configured key.
            var storageAccount = CloudStorageAccount.Parse(_connectionString);
            _blobClient = storageAccount.CreateCloudBlobClient();

            return this;
        }
    }
}
