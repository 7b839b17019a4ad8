using System.Collections.Generic;

namespace Garrofen.Models.Commands
{
    /// <summary>
    /// The same update, for the Garrofen platform queue.
    /// </summary>
    public class PlatformChannelManagerUpdateIdsCommand : ChannelManagerUpdateIdsCommand
    {
        public PlatformChannelManagerUpdateIdsCommand(List<int> payload) : base(payload)
        {
        }
    }
}
