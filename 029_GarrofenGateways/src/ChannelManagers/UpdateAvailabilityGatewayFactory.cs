/*
 * Resolves an availability gateway for a channel by passing the channel type to a delegate given
 * at construction; that delegate alone decides which implementation is returned and whether it is
 * a fresh instance.
 */
using System;
using Garrofen.Gateways.Interfaces.ChannelManagers;

namespace Garrofen.Gateways.ChannelManagers
{
    public class UpdateAvailabilityGatewayFactory : IUpdateAvailabilityGatewayFactory
    {       
        private readonly Func<ChannelType, IUpdateAvailabilityGateway> factory;
        public UpdateAvailabilityGatewayFactory(Func<ChannelType, IUpdateAvailabilityGateway> factory)
        {
            this.factory = factory;
        }

        public IUpdateAvailabilityGateway Create(ChannelType channelType)
        {
           return factory.Invoke(channelType);
        }
    }
}
