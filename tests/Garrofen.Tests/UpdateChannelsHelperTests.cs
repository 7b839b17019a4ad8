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
            var costId = new Random().Next(1000000, int.MaxValue);
            using (var uow = new UnitOfWork(connection))
                new UpdateChannelsHelper(uow).UpdateCost(new[] { Channel.Garrofen, Channel.Exact }, costId).Wait();

            using (var uow = new UnitOfWork(connection))
            {
                var stored = uow.UpdateChannels.FindWhere(u => u.UpdateID == costId).ToList();
                // The platform is always in use; Exact only with an Exact-to-go accommodation setting.
                Assert.Equal(new[] { (Channel.Garrofen, UpdateType.PostCost) }, stored.Select(u => (u.Channel, u.UpdateType)));
            }
        }
    }
}
