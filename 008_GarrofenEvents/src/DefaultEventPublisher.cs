/*
 * Buffers GarrofenEvents or sends them straight to Event Grid through an EventGridPublisherClient,
 * stamping each with the server and database of the current connection context. Add stamps and
 * queues events and flushes the queue once it grows past BatchSize. Send and SendAsync publish at
 * once and fill in server and database only where they are missing. Dispose flushes whatever is
 * still queued.
 */
using Azure.Messaging.EventGrid;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

#nullable enable

namespace Garrofen.Events
{
    public interface IProvideConnectionContext
    {
        string Database { get; }
        string Server { get; }
    }
    public interface IPublishEvent
    {
        void Add(GarrofenEvent e);
        void Add(IEnumerable<GarrofenEvent> e);
        void Send(GarrofenEvent e);
        Task SendAsync(GarrofenEvent e);
        void Send(IEnumerable<GarrofenEvent> e);
        Task SendAsync(IEnumerable<GarrofenEvent> e);
        void SetConnectionContext(IProvideConnectionContext connectionContext);
    }

    public class DefaultEventPublisher : IPublishEvent, IDisposable
    {
        public DefaultEventPublisher(IProvideConnectionContext connectionContext, EventGridPublisherClient eventGridPublisherClient)
        {
            _connectionContext = connectionContext;
            _eventGridPublisherClient = eventGridPublisherClient;
        }

        /// <summary>
        /// Later Add and Send calls use the new context; events already queued keep the values
        /// stamped earlier.
        /// </summary>
        public void SetConnectionContext(IProvideConnectionContext connectionContext)
        {
            _connectionContext = connectionContext;
        }

        public void Add(GarrofenEvent e)
        {
            Add(new[] { e });
        }

        public void Add(IEnumerable<GarrofenEvent> e)
        {
            // Select is lazy, so these assignments happen when AddRange enumerates it. They
            // overwrite any server and database already on the events, mutating the caller's event
            // objects in place.
            var connectionized = e.Select(p =>
            {
                p.Database = _connectionContext.Database;
                p.Server = _connectionContext.Server;
                return p;
            });
            _events.AddRange(connectionized);

            // Flushes only when the count exceeds BatchSize: with 50, the 51st queued event
            // triggers a send of all 51. If Send throws, Clear is skipped and the events stay
            // queued.
            if (_events.Count > BatchSize)
            {
                Send(_events);
                _events.Clear();
            }
        }

        public void Send(GarrofenEvent e)
        {
            Send(new[] { e });
        }

        public void Send(IEnumerable<GarrofenEvent> events)
        {
            var eventGridEvents = events.Select(e =>
            {
                // Only missing values are filled here, so events stamped by Add or set by the
                // caller keep theirs. If the context itself returns null, CreateAzureEvent throws
                // while the client enumerates this sequence.
                if (string.IsNullOrEmpty(e.Database) || string.IsNullOrEmpty(e.Server))
                {
                    e.Database = _connectionContext.Database;
                    e.Server = _connectionContext.Server;
                }
                return e.CreateAzureEvent();
            });
            _eventGridPublisherClient.SendEvents(eventGridEvents);
        }

        public async Task SendAsync(GarrofenEvent e)
        {
            await SendAsync(new[] { e });
        }

        public async Task SendAsync(IEnumerable<GarrofenEvent> events)
        {
            var eventGridEvents = events.Select(e =>
            {
                if (string.IsNullOrEmpty(e.Database) || string.IsNullOrEmpty(e.Server))
                {
                    e.Database = _connectionContext.Database;
                    e.Server = _connectionContext.Server;
                }
                return e.CreateAzureEvent();
            });
            await _eventGridPublisherClient.SendEventsAsync(eventGridEvents);
        }

        public void Dispose()
        {
            // Sends whatever Add left below the threshold. Any exception from that send is
            // swallowed, so Dispose does not throw.
            if (_events.Count > 0)
            {
                try
                {
                    Send(_events);
                    _events.Clear();
                }
                catch
                {
                }
            }
        }

        private IProvideConnectionContext _connectionContext;
        private readonly EventGridPublisherClient _eventGridPublisherClient;
        private readonly List<GarrofenEvent> _events = new List<GarrofenEvent>();
        public int BatchSize = 50;
    }
}
