/*
 * Resolves a reservations gateway for a channel by passing the channel type to a delegate supplied
 * at construction; the delegate alone decides which implementation comes back and whether it is a
 * new instance.
 */
using System;
using Garrofen.Gateways.Interfaces.ChannelManagers;

namespace Garrofen.Gateways.ChannelManagers
{
    public class ReservationsGatewayFactory : IReservationsGatewayFactory
    {       
        private readonly Func<ChannelType, IReservationsGateway> factory;
        public ReservationsGatewayFactory(Func<ChannelType, IReservationsGateway> factory)
        {
            this.factory = factory;
        }

        public IReservationsGateway Create(ChannelType channelType)
        {
           return factory.Invoke(channelType);
        }
    }
}
