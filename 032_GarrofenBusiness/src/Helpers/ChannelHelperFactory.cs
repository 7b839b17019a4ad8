/*
 * Creates a channel helper for a given channel type by calling the delegate passed to the
 * constructor, so that delegate alone decides which helper each type gets.
 */
using System;

namespace Garrofen.Business.Helpers;

public class ChannelHelperFactory : Garrofen.Business.Interfaces.Helpers.IChannelHelperFactory
{
    private readonly Func<Garrofen.Data.Models.ChannelType, Garrofen.Business.Interfaces.Helpers.IChannelHelper> factory;

    public ChannelHelperFactory(Func<Garrofen.Data.Models.ChannelType, Garrofen.Business.Interfaces.Helpers.IChannelHelper> factory)
    {
        this.factory = factory;
    }

    public Garrofen.Business.Interfaces.Helpers.IChannelHelper Create(Garrofen.Data.Models.ChannelType channelType)
    {
        // The delegate runs on every call, so whether callers get fresh or shared helpers is up to
        // it.
        return factory.Invoke(channelType);
    }
}
