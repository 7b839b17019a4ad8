/*
 * Adds a text message to a storage queue, with an optional initialDelay and timeout, and returns a
 * string.
 */
using System;
using System.Threading.Tasks;

namespace Garrofen.Gateways.Interfaces.StorageQueue
{
    public interface IStorageQueueGateway
    {
        Task<string> AddMessageAsync(string message, TimeSpan? initialDelay = null, TimeSpan? timeout = null);
        string AddMessage(string message, TimeSpan? initialDelay = null, TimeSpan? timeout = null);
    }
}
