/*
 * Carries one queued batch: the target database and server, channel, update type and affected
 * accommodation ids.
 */
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces
{
    public class ChannelManagerBatchMessage
    {
        public string Database { get; set; }
        public string Server { get; set; }
        public ChannelType ChannelType { get; set; }
        public UpdateType UpdateType { get; set; }
        public int[] AccommodationIds { get; set; }
    }
}
