/*
 * Asks for the log of a named connection, bounded by a timestamp, and gets back LogRecord entries,
 * each with a time, message, event type and an optional entity id.
 */
namespace Garrofen.Business.Interfaces.Connection
{
    using System;
    using Garrofen.Messaging.Interfaces;

    public class GetConnectionLogsRequest : IRespondWith<LogRecord[]>
    {
        public DateTime Timestamp { get; set; }
        public string ConnectionName { get; set; }
    }

    public class LogRecord
    {
        public DateTime Timestamp { get; set; }
        public string Message { get; set; }
        public string EventType { get; set; }
        public int? EntityId { get; set; }
    }
}
