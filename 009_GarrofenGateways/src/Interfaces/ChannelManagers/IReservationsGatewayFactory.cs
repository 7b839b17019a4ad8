/*
 * Picks the reservations gateway for a given channel.
 */
namespace Garrofen.Gateways.Interfaces.ChannelManagers
{
    public interface IReservationsGatewayFactory
    {
        IReservationsGateway Create(ChannelType channelType);
    }
}
