/*
 * Delivers channel-manager update ids through the message controller, addressing each call with
 * the database and server names from the connection-string holder. The synchronous path sends one
 * call per id, in order. The async path either sends slices of ids as arrays or sends ids one by
 * one in concurrent groups.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Data.Interfaces;
using Garrofen.Models.Commands;
using System;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business
{
    public class DirectMessageDeliverer : IDeliverQueueCommand
    {
        private readonly IMessageController _messageController;
        private readonly IHaveConnectionString _connectionString;

        public DirectMessageDeliverer(IMessageController messageController, IHaveConnectionString connectionString)
        {
            _connectionString = connectionString;
            _messageController = messageController;
        }

        public void DeliverMessage(ChannelManagerUpdateIdsCommand command)
        {
            foreach (var id in command.Payload)
            {
                _messageController.DeliverMessage(_connectionString.Database, _connectionString.Server, command.Type, id);
            }
        }

        public async Task DeliverMessageAsync(ChannelManagerUpdateIdsCommand command, TimeSpan? initialDelay = null)
        {
            if (command.SendInBatch)
            {
                var batchSize = command.BatchSize;
                // Number of slices, rounded up: 25 ids with BatchSize 10 gives 3 calls of 10, 10
                // and 5 ids, awaited one after another; initialDelay is forwarded only in this
                // branch.
                var batchCount = (int)Math.Ceiling((double)command.Payload.Count / batchSize);

                for (int i = 0; i < batchCount; i++)
                {
                    var currentIds = command.Payload.Skip(i * batchSize).Take(batchSize).ToList();

                    var task = _messageController.DeliverMessageAsync(_connectionString.Database, _connectionString.Server, command.Type, currentIds.ToArray(), initialDelay);

                    await Task.WhenAll(task);
                }
            }
            else
            {
                var batch = 10;
                // batchSize here counts groups of 10 ids. Within a group all calls run
                // concurrently, and the next group starts once every call in it has finished. An
                // empty payload gives zero groups.
                var batchSize = (int)Math.Ceiling((double)command.Payload.Count / batch);

                for (int i = 0; i < batchSize; i++)
                {
                    var currentIds = command.Payload.Skip(i * batch).Take(batch).ToList();

                    var tasks = currentIds.Select(id => _messageController.DeliverMessageAsync(_connectionString.Database, _connectionString.Server, command.Type, id));

                    await Task.WhenAll(tasks);
                }
            }
        }
    }
}
