/*
 * Azure Table storage row that holds a log message, an event type and an optional entity id.
 */
using Microsoft.WindowsAzure.Storage.Table;

namespace Garrofen.Connection
{
    public class LogbookEntry : TableEntity
    {
        public string Message { get; set; }
        public string EventType { get; set; }
        public int? EntityId { get; set; }
    }
}
