/*
 * Runs UpdateChannelsHelper against garrofen_test, then opens a second UnitOfWork and reads back
 * the UpdateChannels rows it stored, to check which channel and update type each request produces.
 */
using System;
using System.Linq;
using Garrofen.Business.Helpers;
using Garrofen.Data;
using Garrofen.Data.Models;
using SqlServerStandIn;
using Xunit;

namespace Garrofen.Tests
{
    // 032's UpdateChannelsHelper: the channel-manager update records it stores (garrofen_test, MariaDB).
    public class UpdateChannelsHelperTests
    {
        [Fact]
        public void AnUpdateIsStoredOnlyForChannelsInUse()
        {
            var connection = MariaDbSetup.ConnectionString("garrofen_test");
            // A random id from 1,000,000 upward keeps rows from earlier runs out of the UpdateID
            // filter; a clash is unlikely but possible.
            var costId = new Random().Next(1000000, int.MaxValue);
            // Wait blocks until the async update finishes, so the rows exist before this unit of
            // work is disposed and the next one reads.
            using (var uow = new UnitOfWork(connection))
                new UpdateChannelsHelper(uow).UpdateCost(new[] { Channel.Garrofen, Channel.Exact }, costId).Wait();

            using (var uow = new UnitOfWork(connection))
            {
                var stored = uow.UpdateChannels.FindWhere(u => u.UpdateID == costId).ToList();
                // The platform is always in use; Exact only with an Exact-to-go accommodation setting.
                Assert.Equal(new[] { (Channel.Garrofen, UpdateType.PostCost) }, stored.Select(u => (u.Channel, u.UpdateType)));
            }
        }

        [Fact]
        public void APriceUpdateForTravelbaseIsStoredOnceATorV3AccommodationExists()
        {
            var connection = MariaDbSetup.ConnectionString("garrofen_test");
            int accId;
            using (var uow = new UnitOfWork(connection))
            {
                // TorType above 3 is the Tor V3 link (Travelbase), as UpdatePricesNightlyTorRequestHandler sends it.
                var acc = new Accommodatie { Naam = "Tor V3 " + Guid.NewGuid().ToString("N").Substring(0, 8), TorType = 4, TorCode = "TV3", OnlineBeschikbaar = true };
                uow.Accommodatie.Add(acc);
                uow.Commit();
                // The ID exists only after Commit; UpdatePrices needs it, and the read-back
                // filters on it, so only this run's accommodation counts.
                accId = acc.ID;
                // The range covers seven days, yet the assertion expects a single Rate row, not
                // one per day.
                new UpdateChannelsHelper(uow).UpdatePrices(DateTime.Today, DateTime.Today.AddDays(7), new[] { accId }, new[] { Channel.Travelbase }).Wait();
            }

            using (var uow = new UnitOfWork(connection))
                Assert.Equal(new[] { (Channel.Travelbase, UpdateType.Rate) },
                    uow.UpdateChannels.FindWhere(u => u.AccommodationId == accId).ToList().Select(u => (u.Channel, u.UpdateType)));
        }
    }
}
