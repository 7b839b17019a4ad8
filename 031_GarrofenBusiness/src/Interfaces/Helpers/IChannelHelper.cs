/*
 * Sends allotment, prices and promotions for a channel; a factory picks the IChannelHelper for
 * each ChannelType.
 */
using Garrofen.Data;
using Garrofen.Data.Models;
using Garrofen.ReserveringsProgramma.Webservices.ReserveringenWebReference;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Garrofen.Business.Interfaces.Helpers;

public interface IChannelHelper
{
    void SendAllotment(Accommodatie accommodation, List<Beschikbaarheid> beschikbaarheid, DateTime from, DateTime until, bool isNightly);
    Task SendPricesAsync(List<Boekingstabel> boekingstabel, Accommodatie accommodatie, List<Rateplan> rateplans, bool isFullSync = false);
    Task<string> SendPromotion(Actie actie, List<AccommodatieChannelSetting> accommodaties, List<Rateplan> rateplans);
}

public interface IChannelHelperFactory
{
    /// <summary>
    /// The return type is nullable, so callers need a null check before they use the helper.
    /// </summary>
    IChannelHelper? Create(ChannelType channelType);
}
