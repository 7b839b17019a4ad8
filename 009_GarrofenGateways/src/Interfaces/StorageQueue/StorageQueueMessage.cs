/*
 * Queue message body: database and server, a command type, one or many update ids, and a
 * DequeueCount.
 */
namespace Garrofen.Gateways.Interfaces.StorageQueue
{
    public class StorageQueueMessage
    {
        public string Database { get; set; }
        public string Server { get; set; }
        public string CommandType { get; set; }
        public int UpdateId { get; set; }
        public int[] UpdateIds { get; set; }
        public int DequeueCount { get; set; }
    }
}
