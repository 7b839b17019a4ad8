/*
 * Resolves a rates gateway for a channel by passing the channel type to a delegate supplied at
 * construction; the delegate alone decides which implementation comes back and whether it is new.
 */
using System;
using Garrofen.Gateways.Interfaces.ChannelManagers;

namespace Garrofen.Gateways.ChannelManagers
{
    public class UpdateRatesGatewayFactory : IUpdateRatesGatewayFactory
    {       
        private readonly Func<ChannelType, IUpdateRatesGateway> factory;
        public UpdateRatesGatewayFactory(Func<ChannelType, IUpdateRatesGateway> factory)
        {
            this.factory = factory;
        }

        public IUpdateRatesGateway Create(ChannelType channelType)
        {
           return factory.Invoke(channelType);
        }
    }
}
