/*
 * Updates availability for a ChannelType asynchronously, either by channel type alone, for given
 * accommodation ids, or for one Accommodatie between two dates.
 */
using System;
using System.Threading.Tasks;
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces.Helpers;

public interface IUpdateAvailabilityHelper
{
    Task UpdateAvailability(ChannelType channelType);
    Task UpdateAvailability(ChannelType channelType, int[] accIds);
    Task UpdateAvailability(ChannelType channelType, Accommodatie accommodatie, DateTime from, DateTime until);
}
