/*
 * Posts text messages to one Azure storage queue chosen by ForType and bound by Build. For the two
 * reservation queues, the payload is first written to a blob in the reservations container and
 * only the blob name is queued, so consumers must read that blob to get the message. Other queues
 * carry the message itself. Both add methods return the blob name in blob mode and null otherwise.
 * Build must follow ForType, since it creates the queue reference and the blob gateway.
 */
using System;
using System.Threading.Tasks;
using Garrofen.Gateways.Interfaces.StorageBlob;
using Garrofen.Gateways.Interfaces.StorageQueue;
using Microsoft.Extensions.Configuration;
using Microsoft.WindowsAzure.Storage;
using Microsoft.WindowsAzure.Storage.Queue;

namespace Garrofen.Gateways.StorageQueue
{
    public class StorageQueueGateway : IStorageQueueGateway
    {
        /// <summary>
        /// Value of a configuration key naming the storage account; set by ForType and read by
        /// Build.
        /// </summary>
        private string _connectionString;

        private string _queueName;

        /// <summary>
        /// Reference set by Build; no create call is made for the queue anywhere in this class.
        /// </summary>
        private CloudQueue _queue;

        /// <summary>
        /// Built only when messages go to blobs and null otherwise.
        /// </summary>
        private IStorageBlobGateway _storageBlob;

        /// <summary>
        /// When true, payloads are uploaded as blobs and the queue carries only the blob name.
        /// </summary>
        private bool _storeMessageInBlob;

        private readonly IConfiguration _configuration;
        public StorageQueueGateway(IConfiguration configuration)
        {
            _configuration = configuration;
        }

        public async Task<string> AddMessageAsync(string message, TimeSpan? initialDelay = null, TimeSpan? timeout = null)
        {
            // A caller timeout sets both the client-side total time and the server timeout;
            // without one, both default to 10 seconds.
            QueueRequestOptions timeoutOptions = new QueueRequestOptions();

            if (timeout.HasValue)
            {
                timeoutOptions = new QueueRequestOptions() { MaximumExecutionTime = timeout.Value, ServerTimeout = timeout.Value };
            }
            else
            {
                timeoutOptions = new QueueRequestOptions() { MaximumExecutionTime = TimeSpan.FromSeconds(10), ServerTimeout = TimeSpan.FromSeconds(10) };
            }
            
            if (_storeMessageInBlob)
            {
                // A new GUID per message keeps blob names unique, giving names of the form
                // containerreference-<guid>.json in the reservations container.
                string filename = $"containerreference-{Guid.NewGuid()}.json";
                // The blob is uploaded before the message is queued, so a consumer never receives
                // a name whose blob is missing; if queuing fails afterwards, the blob stays
                // behind.
                await _storageBlob.UploadTextAsync(filename, message);

                CloudQueueMessage messageToQueue = new CloudQueueMessage(filename);
                // A null time-to-live uses the service default; initialDelay keeps the message
                // invisible for that long, and null makes it visible at once.
                await _queue.AddMessageAsync(messageToQueue, null, initialDelay, timeoutOptions, new OperationContext());

                return filename;
            }
            else
            {
                // The message text itself becomes the queue payload.
                CloudQueueMessage messageToQueue = new CloudQueueMessage(message);
                await _queue.AddMessageAsync(messageToQueue, null, initialDelay, timeoutOptions, new OperationContext());
            }

            return null;
        }

        public string AddMessage(string message, TimeSpan? initialDelay = null, TimeSpan? timeout = null)
        {
            // Same timeout rule as the async version, but here the default is 5 seconds.
            QueueRequestOptions timeoutOptions = null;

            if (timeout.HasValue)
            {
                timeoutOptions = new QueueRequestOptions() { MaximumExecutionTime = timeout.Value, ServerTimeout = timeout.Value };
            }
            else
            {
                timeoutOptions = new QueueRequestOptions() { MaximumExecutionTime = TimeSpan.FromSeconds(5), ServerTimeout = TimeSpan.FromSeconds(5) };
            }

            if (_storeMessageInBlob)
            {
                string filename = $"containerreference-{Guid.NewGuid()}.json";
                // The caller's timeout is also passed to the blob upload; without one, the upload
                // uses default options rather than 5 seconds.
                _storageBlob.UploadText(filename, message, timeout: timeout);

                CloudQueueMessage messageToQueue = new CloudQueueMessage(filename);

                // Blocks until the queue accepts the message.
                AsyncHelpers.RunSync(async () =>
                {
                    await _queue.AddMessageAsync(messageToQueue, null, initialDelay, timeoutOptions, new OperationContext());
                });

                return filename;
            }
            else
            {
                CloudQueueMessage messageToQueue = new CloudQueueMessage(message);

                AsyncHelpers.RunSync(async () =>
                {
                    await _queue.AddMessageAsync(messageToQueue, null, initialDelay, new QueueRequestOptions(), new OperationContext());
                });
            }

            return null;
        }

        /// <summary>
        /// Sets the storage account key, queue name and blob mode for a queue, then returns this
        /// for chaining into Build. Only NewReservations and ModifiedReservations use blob mode,
        /// and ProcessImages is the one queue on its own account key. Any type not listed throws.
        /// </summary>
        public StorageQueueGateway ForType(StorageQueueGatewayType type)
        {
            switch (type)
            {
                case StorageQueueGatewayType.ChannelManager:
                    {
                        _connectionString = _configuration["ChannelManagerFunctionsStorageConnectionString"];
                        _queueName = "channel-manager-queue";
                        _storeMessageInBlob = false;

                        return this;
                    }
                case StorageQueueGatewayType.ChannelManagerPoison:
                    {
                        _connectionString = _configuration["ChannelManagerFunctionsStorageConnectionString"];
                        _queueName = "channel-manager-queue-poison";
                        _storeMessageInBlob = false;

                        return this;
                    }
                case StorageQueueGatewayType.NewReservations:
                    {
                        _connectionString = _configuration["ChannelManagerFunctionsStorageConnectionString"];
                        _queueName = "new-reservations-queue";
                        _storeMessageInBlob = true;

                        return this;
                    }
                case StorageQueueGatewayType.ModifiedReservations:
                    {
                        _connectionString = _configuration["ChannelManagerFunctionsStorageConnectionString"];
                        _queueName = "modified-reservations-queue";
                        _storeMessageInBlob = true;

                        return this;
                    }
                case StorageQueueGatewayType.ChannelManagerBatch:
                    {
                        _connectionString = _configuration["ChannelManagerFunctionsStorageConnectionString"];
                        _queueName = "channel-manager-batch";
                        _storeMessageInBlob = false;

                        return this;
                    }
                   case StorageQueueGatewayType.ChannelManagerPlatform:
                    {
                        _connectionString = _configuration["ChannelManagerFunctionsStorageConnectionString"];
                        _queueName = "channel-manager-platform";
                        _storeMessageInBlob = false;

                        return this;
                    }
                case StorageQueueGatewayType.DocumentsGenerate:
                    {
                        _connectionString = _configuration["DocumentsFunctionsStorageConnectionString"];
                        _queueName = "documents-generate-queue";
                        _storeMessageInBlob = false;

                        return this;
                    }
                case StorageQueueGatewayType.DocumentsGeneratePoison:
                    {
                        _connectionString = _configuration["DocumentsFunctionsStorageConnectionString"];
                        _queueName = "documents-generate-queue-poison";
                        _storeMessageInBlob = false;

                        return this;
                    }
                case StorageQueueGatewayType.ProcessImages:
                    {
                        _connectionString = _configuration["GarrofenJobsStorageConnectionString"];
                        _queueName = "process-images";
                        _storeMessageInBlob = false;

                        return this;
                    }
                default: throw new ArgumentOutOfRangeException("StorageQueueGatewayType " + type.ToString() + " is not supported");
            }
        }

        public StorageQueueGateway Build()
        {
            // Parse throws on a missing or malformed connection string; getting the queue
            // reference sends no request.
            CloudQueueClient queueClient = CloudStorageAccount.Parse(_connectionString).CreateCloudQueueClient();
            _queue = queueClient.GetQueueReference(_queueName);

            if (_storeMessageInBlob)
            {
                // Blob-mode payloads go to the reservations container, which uses the same
                // connection key as the channel-manager queues; this blob gateway is built here
                // rather than taken from the blob provider's cache.
                _storageBlob = new StorageBlobGateway(_configuration).ForType(StorageBlobGatewayType.Reservations).Build();
            }

            return this;
        }
    }
}
