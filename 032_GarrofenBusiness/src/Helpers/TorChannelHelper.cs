/*
 * Fulfils the channel helper contract for the Tor channel without any outgoing traffic. Allotment,
 * prices and promotions are accepted and ignored, so a caller routed through this helper sends
 * nothing and gets no error.
 */
namespace Garrofen.Business.Helpers;

using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Data;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Rateplan = Garrofen.Data.Models.Rateplan;
using Garrofen.ReserveringsProgramma.Controllers;
using Garrofen.ReserveringsProgramma.Webservices.ReserveringenWebReference;
using Garrofen.Shared;
using ServiceStack.Text;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

public class TorChannelHelper : ChannelHelperBase
{
    public TorChannelHelper(IUnitOfWork unitOfWork, IAccommodationController accommodationController, ISettingsController settings) : base(unitOfWork, accommodationController, settings)
    {
    }

    /// <summary>
    /// Ignores the availability list, accommodation and date range, and sends nothing.
    /// </summary>
    public override void SendAllotment(Accommodatie accommodation, List<Beschikbaarheid> beschikbaarheid, DateTime from, DateTime until, bool isNightly)
    {
    }

    /// <summary>
    /// Returns a completed task at once, so awaiting it neither waits nor fails.
    /// </summary>
    public override Task SendPricesAsync(List<Boekingstabel> boekingstabel, Accommodatie accommodatie, List<Rateplan> rateplans, bool isFullSync = false)
    {
        return Task.CompletedTask;
    }

    public override Task<string> SendPromotion(Actie actie, List<AccommodatieChannelSetting> accommodaties, List<Rateplan> rateplans)
    {
        // Answers with an empty string as the promotion result.
        return Task.FromResult("");
    }
}
