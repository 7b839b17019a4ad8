/*
 * Sends prices for a ChannelType asynchronously in three scopes: by channel type alone, for a
 * batch of accommodation ids, or for given Boekingstabel rows of one Accommodatie between two
 * dates.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces.Helpers;

public interface ISendPricesHelper
{
    Task SendPricesAsync(ChannelType channelType);
    Task SendPricesBatchAsync(ChannelType channelType, int[] accommodatieIds);
    Task SendPricesAsync(ChannelType channelType, List<Boekingstabel> bijTeWerken, Accommodatie accommodatie, DateTime from, DateTime until);
}
