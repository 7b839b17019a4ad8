/*
 * Picks the rates gateway for a given channel.
 */
namespace Garrofen.Gateways.Interfaces.ChannelManagers
{
    public interface IUpdateRatesGatewayFactory
    {
        IUpdateRatesGateway Create(ChannelType channelType);
    }
}
