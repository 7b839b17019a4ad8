/*
 * Picks the availability gateway for a given channel.
 */
namespace Garrofen.Gateways.Interfaces.ChannelManagers
{
    public interface IUpdateAvailabilityGatewayFactory
    {
        IUpdateAvailabilityGateway Create(ChannelType channelType);
    }
}
