/*
 * Pushes availability, prices and stay restrictions for one accommodation to the SmartHOTEL
 * channel through static SmartHotelBeheerController calls, reading the settings fresh on every
 * call. Before availability is sent, SendAllotment sets up the channel correction helper for the
 * accommodation and date range and then runs each value through it. Prices and restrictions go out
 * in one synchronous pass once the rate plans are narrowed to codes the channel accepts.
 * GetRestrictions turns each booking-table row into one restriction for the accommodation's own
 * rate code, plus one for each rate plan. Promotions are not sent.
 */
namespace Garrofen.Business.Helpers;

using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Data;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Rateplan = Garrofen.Data.Models.Rateplan;
using Garrofen.ReserveringsProgramma.Controllers;
using Garrofen.ReserveringsProgramma.Webservices.ReserveringenWebReference;
using Garrofen.Shared;
using RestSharp;
using ServiceStack;
using ServiceStack.Text;
using RateHelper = Garrofen.Shared.RateHelper;

public class SmartHotelChannelHelper : ChannelHelperBase
{
    /// <summary>
    /// Kept for the life of the instance; SendAllotment calls Init before any NewAvailability, so
    /// corrections are looked up for the accommodation and range currently being sent.
    /// </summary>
    private readonly IChannelCorrectionHelper _channelCorrectionHelper;

    public SmartHotelChannelHelper(IUnitOfWork unitOfWork, IAccommodationController accommodationController, ISettingsController settings,
        IChannelCorrectionHelper channelCorrectionHelper) : base(unitOfWork, accommodationController, settings)
    {
        _channelCorrectionHelper = channelCorrectionHelper;
    }

    public override void SendAllotment(Accommodatie accommodation, List<Beschikbaarheid> beschikbaarheid, DateTime from, DateTime until, bool isNightly)
    {
        var settings = _settings.GetSettings();

        // Must come before the correction loop below, or NewAvailability would work from whatever
        // accommodation and range were set up last.
        _channelCorrectionHelper.Init(Channel.SmartHOTEL, accommodation.CubilisId, from, until);

        var allotment = SmartHotelBeheerController.GetAllotment(accommodation, beschikbaarheid, from, until, settings, _accommodationController, _unitOfWork);
        // Each Availability string is parsed as an integer, corrected for the slot's start date
        // and written back as text; a value that is not a whole number makes int.Parse throw and
        // stops the whole send.
        allotment.ForEach(a => { a.Availability = _channelCorrectionHelper.NewAvailability(a.Start, int.Parse(a.Availability)).ToString(); });
        if (allotment.Count > 0)
        {
            // The JSON is logged in numbered pieces from Split(30000), so a large allotment is
            // spread over several debug entries; the log shows the rows as they were before
            // CombineAllotment.
            var str = allotment.ToJson();
            var array = str.Split(30000).ToArray();
            for (var z = 0; z < array.Count(); z++)
                _logger.Debug("Sent allotment to SmartHOTEL for " + settings.SmartHotelHotelCode + " in " + settings.Naam + " (" + z + "): " + array[z]);
            allotment = CombineAllotment(allotment);
            SmartHotelBeheerController.BezettingBijwerken(allotment, settings);
        }
        else
        {
            // An empty allotment sends nothing and is logged as fatal, identified by the Cubilis
            // e-mail setting rather than the SmartHOTEL hotel code.
            _logger.Fatal("No allotment for " + settings.CubilisEmail + " in " + settings.Naam);
        }
    }

    public override Task SendPricesAsync(List<Boekingstabel> boekingstabel, Accommodatie accommodatie, List<Rateplan> rateplans, bool isFullSync = false)
    {
        var settings = this._settings.GetSettings();
        var ratecodes = new List<string>();
        // Against the pmsconnect endpoint, every rate plan with a channel code is kept. For other
        // URLs, the channel's own rate-code list is fetched first, and only plans whose code lists
        // this room (matched on CubilisId) are kept. For example, if codes A and B exist and only
        // A lists the room, only plans coded A remain.
        if (settings.SmartHotelUrl.Contains("pmsconnect.smarthotel.nl/"))
        {
            rateplans = rateplans.Where(r => !string.IsNullOrWhiteSpace(r.ChannelManagerCode)).ToList();
        }
        else
        {
            var ratecodesResponse = SmartHotelBeheerController.GetRateCodes(settings);
            ratecodes = ratecodesResponse.Where(r => r.RoomIds.Contains(accommodatie.CubilisId)).Select(r => r.Id).ToList();
            rateplans = rateplans.Where(r => ratecodes.Contains(r.ChannelManagerCode)).ToList();
        }

        _logger.Debug("Sent Prices for SmartHOTEL for " + settings.SmartHotelHotelCode + " in " + settings.Naam);
        // Rates are sent before restrictions, both built from the same filtered plans; all work
        // runs synchronously and the method returns an already completed task.
        SmartHotelBeheerController.PrijzenBijwerken(this.GetRates(boekingstabel, accommodatie.ChannelManagerRateCode, accommodatie.CubilisId, rateplans, true, "999900", accommodatie), settings);
        SmartHotelBeheerController.RestrictiesBijwerken(this.GetRestrictions(boekingstabel, accommodatie.ChannelManagerRateCode, accommodatie.CubilisId,
            rateplans, true), settings);
        return Task.CompletedTask;
    }

    public override Task<string> SendPromotion(Actie actie, List<AccommodatieChannelSetting> accommodaties, List<Rateplan> rateplans)
    {
        // No promotion is sent; callers always get an empty string.
        return Task.FromResult("");
    }

    protected override List<RestrictionBase> GetRestrictions(List<Boekingstabel> tabel, string channelManagerRateCode, string channelManagerRoomId, List<Rateplan> rateplans,
        bool substractDay, ChannelType channelType = ChannelType.Invalid)
    {
        // Sorts the caller's list in place by date, so restrictions come out in date order and the
        // caller also sees the reordered list afterwards.
        tabel.Sort(Comparer<Boekingstabel>.Create((a, b) => a.Datum.CompareTo(b.Datum)));
        var restrictions = new List<RestrictionBase>();
        foreach (var boekingstabelItem in tabel)
        {
            // The first restriction for each row carries the accommodation's own rate code. End is
            // the last night, one day before EindDatum, so a row from 1 to 8 June ends on 7 June.
            // A minimum stay of zero or less becomes 1. The maximum stay takes MaxStayOverride,
            // else MaxStay, else 0. A value of 0 or below passes through unchanged; otherwise it
            // is raised to at least the minimum, so MaxStay 2 with a minimum of 3 sends 3.
            restrictions.Add(new RestrictionBase
            {
                Start = boekingstabelItem.Datum,
                End = boekingstabelItem.EindDatum.AddDays(-1),
                Closed = boekingstabelItem.Uitgeschakeld,
                RatePlanCode = channelManagerRateCode,
                RoomId = channelManagerRoomId,
                MinLenghtOfStayMa = (boekingstabelItem.MinimumAantalNachten <= 0 ? 1 : boekingstabelItem.MinimumAantalNachten),
                MinLenghtOfStayDi = (boekingstabelItem.MinimumAantalNachten <= 0 ? 1 : boekingstabelItem.MinimumAantalNachten),
                MinLenghtOfStayWo = (boekingstabelItem.MinimumAantalNachten <= 0 ? 1 : boekingstabelItem.MinimumAantalNachten),
                MinLenghtOfStayDo = (boekingstabelItem.MinimumAantalNachten <= 0 ? 1 : boekingstabelItem.MinimumAantalNachten),
                MinLenghtOfStayVr = (boekingstabelItem.MinimumAantalNachten <= 0 ? 1 : boekingstabelItem.MinimumAantalNachten),
                MinLenghtOfStayZa = (boekingstabelItem.MinimumAantalNachten <= 0 ? 1 : boekingstabelItem.MinimumAantalNachten),
                MinLenghtOfStayZo = (boekingstabelItem.MinimumAantalNachten <= 0 ? 1 : boekingstabelItem.MinimumAantalNachten),
                MaxLenghtOfStayMa = (boekingstabelItem.MaxStayOverride.GetValueOrDefault(boekingstabelItem.MaxStay.GetValueOrDefault()) <= 0 ? boekingstabelItem.MaxStayOverride.GetValueOrDefault(boekingstabelItem.MaxStay.GetValueOrDefault()) : Math.Max(boekingstabelItem.MaxStayOverride.GetValueOrDefault(boekingstabelItem.MaxStay.GetValueOrDefault()), boekingstabelItem.MinimumAantalNachten)),
                MaxLenghtOfStayWo = (boekingstabelItem.MaxStayOverride.GetValueOrDefault(boekingstabelItem.MaxStay.GetValueOrDefault()) <= 0 ? boekingstabelItem.MaxStayOverride.GetValueOrDefault(boekingstabelItem.MaxStay.GetValueOrDefault()) : Math.Max(boekingstabelItem.MaxStayOverride.GetValueOrDefault(boekingstabelItem.MaxStay.GetValueOrDefault()), boekingstabelItem.MinimumAantalNachten)),
                MaxLenghtOfStayDo = (boekingstabelItem.MaxStayOverride.GetValueOrDefault(boekingstabelItem.MaxStay.GetValueOrDefault()) <= 0 ? boekingstabelItem.MaxStayOverride.GetValueOrDefault(boekingstabelItem.MaxStay.GetValueOrDefault()) : Math.Max(boekingstabelItem.MaxStayOverride.GetValueOrDefault(boekingstabelItem.MaxStay.GetValueOrDefault()), boekingstabelItem.MinimumAantalNachten)),
                MaxLenghtOfStayVr = (boekingstabelItem.MaxStayOverride.GetValueOrDefault(boekingstabelItem.MaxStay.GetValueOrDefault()) <= 0 ? boekingstabelItem.MaxStayOverride.GetValueOrDefault(boekingstabelItem.MaxStay.GetValueOrDefault()) : Math.Max(boekingstabelItem.MaxStayOverride.GetValueOrDefault(boekingstabelItem.MaxStay.GetValueOrDefault()), boekingstabelItem.MinimumAantalNachten)),
                MaxLenghtOfStayDi = (boekingstabelItem.MaxStayOverride.GetValueOrDefault(boekingstabelItem.MaxStay.GetValueOrDefault()) <= 0 ? boekingstabelItem.MaxStayOverride.GetValueOrDefault(boekingstabelItem.MaxStay.GetValueOrDefault()) : Math.Max(boekingstabelItem.MaxStayOverride.GetValueOrDefault(boekingstabelItem.MaxStay.GetValueOrDefault()), boekingstabelItem.MinimumAantalNachten)),
                MaxLenghtOfStayZa = (boekingstabelItem.MaxStayOverride.GetValueOrDefault(boekingstabelItem.MaxStay.GetValueOrDefault()) <= 0 ? boekingstabelItem.MaxStayOverride.GetValueOrDefault(boekingstabelItem.MaxStay.GetValueOrDefault()) : Math.Max(boekingstabelItem.MaxStayOverride.GetValueOrDefault(boekingstabelItem.MaxStay.GetValueOrDefault()), boekingstabelItem.MinimumAantalNachten)),
                MaxLenghtOfStayZo = (boekingstabelItem.MaxStayOverride.GetValueOrDefault(boekingstabelItem.MaxStay.GetValueOrDefault()) <= 0 ? boekingstabelItem.MaxStayOverride.GetValueOrDefault(boekingstabelItem.MaxStay.GetValueOrDefault()) : Math.Max(boekingstabelItem.MaxStayOverride.GetValueOrDefault(boekingstabelItem.MaxStay.GetValueOrDefault()), boekingstabelItem.MinimumAantalNachten)),
                ActiveDays = (int)GetAankomstFromBoekingstabel(boekingstabelItem),
                ArrivalDays = (int)GetArrivalDay(boekingstabelItem),
                DepartureDays = (int)GetDepartureDay(boekingstabelItem)
            });
            // Next comes one restriction per rate plan with a non-blank channel code, built from
            // the row as adjusted for that plan; a null adjustment means that plan gets no
            // restriction for this row.
            foreach (var rateplan in rateplans.Where(r => !string.IsNullOrWhiteSpace(r.ChannelManagerCode)))
            {
                var adjusted = RateHelper.AdjustBoekingsTabelRestrictionsAccoringToRateplan(rateplan, boekingstabelItem);
                if (adjusted is null) continue;
                // Unlike the base row, the maximum stay here is the adjusted MaxStay or 0, with no
                // override and no raising to the minimum.
                restrictions.Add(new RestrictionBase()
                {
                    Start = adjusted.Datum,
                    End = adjusted.EindDatum.AddDays(-1),
                    Closed = adjusted.Uitgeschakeld,
                    RatePlanCode = rateplan.ChannelManagerCode,
                    RoomId = channelManagerRoomId,
                    MinLenghtOfStayMa = (adjusted.MinimumAantalNachten <= 0 ? 1 : adjusted.MinimumAantalNachten),
                    MinLenghtOfStayDi = (adjusted.MinimumAantalNachten <= 0 ? 1 : adjusted.MinimumAantalNachten),
                    MinLenghtOfStayWo = (adjusted.MinimumAantalNachten <= 0 ? 1 : adjusted.MinimumAantalNachten),
                    MinLenghtOfStayDo = (adjusted.MinimumAantalNachten <= 0 ? 1 : adjusted.MinimumAantalNachten),
                    MinLenghtOfStayVr = (adjusted.MinimumAantalNachten <= 0 ? 1 : adjusted.MinimumAantalNachten),
                    MinLenghtOfStayZa = (adjusted.MinimumAantalNachten <= 0 ? 1 : adjusted.MinimumAantalNachten),
                    MinLenghtOfStayZo = (adjusted.MinimumAantalNachten <= 0 ? 1 : adjusted.MinimumAantalNachten),
                    MaxLenghtOfStayMa = adjusted.MaxStay ?? 0,
                    MaxLenghtOfStayDi = adjusted.MaxStay ?? 0,
                    MaxLenghtOfStayWo = adjusted.MaxStay ?? 0,
                    MaxLenghtOfStayDo = adjusted.MaxStay ?? 0,
                    MaxLenghtOfStayVr = adjusted.MaxStay ?? 0,
                    MaxLenghtOfStayZa = adjusted.MaxStay ?? 0,
                    MaxLenghtOfStayZo = adjusted.MaxStay ?? 0,
                    ActiveDays = (int)GetAankomstFromBoekingstabel(adjusted),
                    ArrivalDays = (int)GetArrivalDay(adjusted),
                    DepartureDays = (int)GetDepartureDay(adjusted)
                });
            }
        }

        return restrictions;
    }
}
