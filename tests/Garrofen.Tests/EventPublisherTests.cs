/*
 * Tests DefaultEventPublisher with a fixed connection context and a client that records each call
 * to SendEvents as one batch. Send fills in Database and Server only on events that lack them, and
 * sends the events in one batch. Add keeps events until the buffer passes BatchSize, and Dispose
 * sends what is left.
 */
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using Azure;
using Azure.Messaging.EventGrid;
using Garrofen.Events;
using Garrofen.Events.Accommodations;
using Xunit;

namespace Garrofen.Tests
{
    public class EventPublisherTests
    {
        private class Context : IProvideConnectionContext
        {
            public string Database => "db1";
            public string Server => "srv1";
        }

        /// <summary>
        /// Overrides SendEvents so nothing leaves the process; each call's events are stored as one
        /// list, and the returned Response is null.
        /// </summary>
        private class Client : EventGridPublisherClient
        {
            public readonly List<List<EventGridEvent>> Batches = new List<List<EventGridEvent>>();
            public override Response SendEvents(IEnumerable<EventGridEvent> events, CancellationToken cancellationToken = default)
            {
                Batches.Add(events.ToList());
                return null;
            }
        }

        [Fact]
        public void SendFillsMissingConnectionOnly()
        {
            var client = new Client();
            var publisher = new DefaultEventPublisher(new Context(), client);
            var bare = PriceSyncCompleted.CreateSucceeded(1, 2);
            var own = PriceSyncCompleted.CreateFailed(3, 4, "x");
            // This event already names a database and server, so the context values must not
            // replace them.
            own.Database = "other"; own.Server = "there";

            publisher.Send(new GarrofenEvent[] { bare, own });

            Assert.Single(client.Batches);
            Assert.Equal("PriceSyncCompleted", client.Batches[0][0].EventType);
            Assert.Equal(("db1", "srv1"), (bare.Database, bare.Server));
            Assert.Equal(("other", "there"), (own.Database, own.Server));
        }

        [Fact]
        public void AddBuffersUntilPastBatchSizeAndDisposeFlushesTheRest()
        {
            var client = new Client();
            // With BatchSize 2, two Adds send nothing and the third sends all three at once: a
            // flush happens only when the count goes past the size.
            var publisher = new DefaultEventPublisher(new Context(), client) { BatchSize = 2 };

            publisher.Add(AvailabilitySyncCompleted.CreateSucceeded(1, 1));
            publisher.Add(AvailabilitySyncCompleted.CreateSucceeded(2, 1));
            Assert.Empty(client.Batches);
            publisher.Add(AvailabilitySyncCompleted.CreateSucceeded(3, 1));
            Assert.Equal(3, client.Batches.Single().Count);

            publisher.Add(AvailabilitySyncCompleted.CreateSucceeded(4, 1));
            // Dispose flushes the fourth event as a second batch of one.
            publisher.Dispose();
            Assert.Equal(2, client.Batches.Count);
            Assert.Single(client.Batches[1]);
        }
    }
}
