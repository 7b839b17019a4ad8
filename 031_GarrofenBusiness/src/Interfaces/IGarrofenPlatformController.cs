/*
 * Declares a platform contract that extends IProcessChannelManager. Each of its eleven methods
 * takes an array of UpdateChannels and returns a Task, one method per kind of data: price,
 * accommodation, action, rateplan, cost, guest, reservation, group, arrangement, settings and
 * feature.
 */
using System.Threading.Tasks;
using Garrofen.Data.Models;
using ServiceStack;
using ServiceStack.Auth;

namespace Garrofen.Business.Interfaces
{
    public interface IGarrofenPlatformController : IProcessChannelManager
    {
        Task UpdatePrice(UpdateChannels[] updateChannel);
        Task UpdateAccommodation(UpdateChannels[] updateChannel);
        Task UpdateAction(UpdateChannels[] updateChannel);
        Task UpdateRateplan(UpdateChannels[] updateChannel);
        Task UpdateCost(UpdateChannels[] updateChannel);
        Task UpdateGuest(UpdateChannels[] updateChannel);
        Task UpdateReservation(UpdateChannels[] updateChannel);
        Task UpdateGroup(UpdateChannels[] updateChannel);
        Task UpdateArrangement(UpdateChannels[] updateChannel);
        Task UpdateSettings(UpdateChannels[] updateChannel);
        Task UpdateFeature(UpdateChannels[] updateChannel);
    }
}
