/*
 * Base type for all events: it holds the subject, event type, server, database and a string
 * dictionary of custom properties, and converts itself into an EventGridEvent.
 */
using System;
using System.Collections.Generic;
using Azure.Messaging.EventGrid;

namespace Garrofen.Events
{
    public class GarrofenEvent
    {
        public GarrofenEvent()
        {
        }

        protected GarrofenEvent(string subject, string eventType, IDictionary<string, string> customProperties)
        {
            Subject = subject;
            EventType = eventType;
            CustomProperties = customProperties;
        }

        public string Subject { get; set; }
        public string EventType { get; set; }
        public string Server { get; set; }
        public string Database { get; set; }
        public IDictionary<string, string> CustomProperties { get; set; }

        private const string DATA_VERSION = "1.0";

        /// <summary>
        /// Checks only for null, so empty strings pass. The whole object, including server,
        /// database and custom properties, is passed as the event data and serialized with data
        /// version "1.0".
        /// </summary>
        public EventGridEvent CreateAzureEvent()
        {
            if (Database == null || Server == null)
            {
                throw new InvalidOperationException("Database and server must be set");
            }
            return new EventGridEvent(Subject, EventType, DATA_VERSION, this);
        }
    }
}
