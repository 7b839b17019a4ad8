/*
 * Delivers a ChannelManagerUpdateIdsCommand, with an optional initial delay that defaults to null.
 */
using System;
using System.Threading.Tasks;
using Garrofen.Models.Commands;

namespace Garrofen.Business.Interfaces.Helpers;

public interface IDeliverQueueCommand
{
    Task DeliverMessageAsync(ChannelManagerUpdateIdsCommand command, TimeSpan? initialDelay = null);
}
