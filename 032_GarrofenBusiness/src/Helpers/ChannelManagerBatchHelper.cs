/*
 * Splits accommodation IDs into batches of five and posts each batch as a JSON message on the
 * channel-manager storage queue. Each message also carries the channel, the update type and the
 * database and server of the current connection. Every message gets a delay ten seconds longer
 * than the one before, which spreads the batches out over time.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Gateways.Interfaces.StorageQueue;
using Newtonsoft.Json;
using System;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Helpers
{
    internal class ChannelManagerBatchHelper : IChannelManagerBatchHelper
    {
        private readonly IHaveConnectionString _connectionStringProvider;
        private readonly IStorageQueueGatewayProvider _storageQueueGatewayProvider;

        public ChannelManagerBatchHelper(IHaveConnectionString connectionStringProvider, IStorageQueueGatewayProvider storageQueueGatewayProvider)
        {
            _connectionStringProvider = connectionStringProvider;
            _storageQueueGatewayProvider = storageQueueGatewayProvider;
        }

        public async Task QueueBatchAsync(ChannelType channel, UpdateType updateType, int[] accommodationIds)
        {
            // For example, 12 IDs become batches of 5, 5 and 2 with delays of 10, 20 and 30
            // seconds; an empty array queues nothing.
            int batch = 5;
            int skip = 0;

            var queue = _storageQueueGatewayProvider.GetQueue(StorageQueueGatewayType.ChannelManager);
            TimeSpan delay = TimeSpan.FromSeconds(10);
            while (skip < accommodationIds.Length)
            {            
                var result_ = new ChannelManagerBatchMessage
                {
                    AccommodationIds = accommodationIds.Skip(skip).Take(batch).ToArray(),
                    Database = _connectionStringProvider.Database,
                    Server = _connectionStringProvider.Server,
                    ChannelType = channel,
                    UpdateType = updateType,
                };
                string messageJson = JsonConvert.SerializeObject(result_);
                await queue.AddMessageAsync(messageJson, delay, null);

                delay = delay.Add(TimeSpan.FromSeconds(10));
                skip += batch;
            }
        }
    }
}
