/*
 * Pushes availability to a channel: allotments, restrictions (a full sync only when asked), and
 * clearing of a given list.
 */
using Garrofen.Shared;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Garrofen.Gateways.Interfaces.ChannelManagers
{
    public interface IUpdateAvailabilityGateway
    {
        Task SendAllotmentAsync(IEnumerable<AllotmentBase> allotments);
        Task SendRestrictionsAsync(IEnumerable<RestrictionBase> restrictions, bool isFullSync = false);
        Task ClearRestrictionsAsync(List<RestrictionBase> restrictions);
    }
}
