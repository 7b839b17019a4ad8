using System.Collections.Generic;

namespace Garrofen.Models.Commands
{
    /// <summary>
    /// Asks the channel-manager workers to push the given UpdateChannels records. Type names the
    /// command; its prefix ("ChannelManager", "Platform") picks the queue it is delivered to.
    /// </summary>
    public class ChannelManagerUpdateIdsCommand
    {
        public ChannelManagerUpdateIdsCommand(List<int> payload)
        {
            Payload = payload;
        }

        public string Type => GetType().Name;

        public List<int> Payload { get; }

        /// <summary>
        /// When set, the ids are delivered in batches of BatchSize instead of one message per id.
        /// </summary>
        public bool SendInBatch { get; set; }

        public int BatchSize { get; set; }
    }
}
