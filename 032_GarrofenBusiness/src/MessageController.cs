/*
 * Serializes a queue command as JSON and adds it to a storage queue chosen by the prefix of the
 * command type. Each public method first resolves the queue through GetQueue, so an unsupported
 * command type throws before any message is built. It then builds the JSON with the matching
 * GetMessage overload and enqueues it through the gateway.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Gateways.Interfaces.StorageQueue;
using Newtonsoft.Json;
using System;
using System.Threading.Tasks;

namespace Garrofen.Business
{
    public class MessageController: IMessageController
    {
        private readonly IStorageQueueGatewayProvider _storageQueueGatewayProvider;

        public MessageController(IStorageQueueGatewayProvider storageQueueGatewayProvider)
        {
            _storageQueueGatewayProvider = storageQueueGatewayProvider;
        }

        /// <summary>
        /// Only this batch overload accepts an initial delay, and a null delay is passed on to the
        /// gateway as it is.
        /// </summary>
        public async Task DeliverMessageAsync(string databaseId, string server, string commandType, int[] updateIds, TimeSpan? initialDelay = null)
        {
            var queue = GetQueue(commandType);
            var message = GetMessage(databaseId, server, commandType, updateIds);
            await queue.AddMessageAsync(message, initialDelay);
        }

        public async Task DeliverMessageAsync(string databaseId, string server, string commandType, int updateId)
        {
            var queue = GetQueue(commandType);
            var message = GetMessage(databaseId, server, commandType, updateId);
            await queue.AddMessageAsync(message);
        }

        /// <summary>
        /// Blocking counterpart of the single-id overload above, using the gateway's synchronous
        /// AddMessage.
        /// </summary>
        public void DeliverMessage(string databaseId, string server, string commandType, int updateId)
        {
            var queue = GetQueue(commandType);
            var message = GetMessage(databaseId, server, commandType, updateId);
            queue.AddMessage(message);
        }

        /// <summary>
        /// Fills UpdateId only, while the array overload below fills UpdateIds instead.
        /// </summary>
        private string GetMessage(string databaseId, string server, string commandType, int updateId)
        {
            var message = new StorageQueueMessage
            {
                Database = databaseId,
                Server = server,
                CommandType = commandType,
                UpdateId = updateId
            };

            return JsonConvert.SerializeObject(message);
        }

        private string GetMessage(string databaseId, string server, string commandType, int[] updateIds)
        {
            var message = new StorageQueueMessage
            {
                Database = databaseId,
                Server = server,
                CommandType = commandType,
                UpdateIds = updateIds
            };

            return JsonConvert.SerializeObject(message);
        }

        private IStorageQueueGateway GetQueue(string commandType)
        {
            // Prefixes are checked in this order with a case-sensitive StartsWith, and a null
            // commandType fails here. For example, "ChannelManagerSync" goes to the ChannelManager
            // queue, "PlatformSync" goes to ChannelManagerPlatform, and any other value, such as
            // "Sync", falls through to the exception below.
            if (commandType.StartsWith("ChannelManager"))
            {
                return _storageQueueGatewayProvider.GetQueue(StorageQueueGatewayType.ChannelManager);
            }
            else if (commandType.StartsWith("Platform"))
            {
                return _storageQueueGatewayProvider.GetQueue(StorageQueueGatewayType.ChannelManagerPlatform);
            }
            throw new ArgumentOutOfRangeException($"CommandType {commandType} is not supported");
        }
    }
}
