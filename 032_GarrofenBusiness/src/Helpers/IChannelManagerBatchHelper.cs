/*
 * Declares asynchronously queuing one batch of accommodation ids for a channel and update type.
 */
using System.Threading.Tasks;
using Garrofen.Data.Models;

namespace Garrofen.Business.Helpers
{
    public interface IChannelManagerBatchHelper
    {
        Task QueueBatchAsync(
            ChannelType channel,
            UpdateType updateType,
            int[] accommodationIds);
    }
}
