/*
 * Base class for channel helpers that push availability, prices and restrictions to external
 * channels. Subclasses implement the three abstract send operations and use the protected helpers
 * to turn booking-table rows into rate and restriction records. GetRates and GetRestrictions first
 * drop rows dated before today (UTC) and sort the rest by date. They then emit records per
 * rateplan code and add the standard channel-manager rate code only when no rateplan already
 * covered it. CombineAllotment separately merges touching allotment ranges. The rate code list in
 * _skipRateplans is shared state that suppresses rates, though GetRestrictions does not consult
 * it.
 */
using Garrofen.ReserveringsProgramma.Webservices.ReserveringenWebReference;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.Entity.Validation;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Data.Models;
using Rateplan = Garrofen.Data.Models.Rateplan;
using Garrofen.Data.Interfaces;
using Garrofen.Shared;
using ServiceStack.Logging;

namespace Garrofen.Business.Helpers;

public abstract class ChannelHelperBase : IChannelHelper
{
    /// <summary>
    /// Created from GetType() in the constructor, so log entries carry the concrete subclass's type
    /// rather than this base class.
    /// </summary>
    protected readonly ILog _logger;
    protected readonly IUnitOfWork _unitOfWork;
    protected readonly IAccommodationController _accommodationController;
    protected readonly ISettingsController _settings;
    /// <summary>
    /// Rate codes that subclasses can fill; GetStandardRates and GetRateplanRates produce no rates
    /// for any code listed here, while restrictions are still built for them.
    /// </summary>
    protected List<string> _skipRateplans = [];

    public ChannelHelperBase(
        IUnitOfWork unitOfWork,
        IAccommodationController accommodationController,
        ISettingsController settings)
    {
        _unitOfWork = unitOfWork;
        _accommodationController = accommodationController;
        _settings = settings;
        _logger = LogManager.GetLogger(GetType());
    }

    public abstract void SendAllotment(Accommodatie accommodation, List<Beschikbaarheid> beschikbaarheid,
        DateTime from, DateTime until,
        bool isNightly);

    public abstract Task SendPricesAsync(List<Boekingstabel> boekingstabel, Accommodatie accommodatie,
        List<Rateplan> rateplans, bool isFullSync = false);

    public abstract Task<string> SendPromotion(Actie actie, List<AccommodatieChannelSetting> accommodaties,
        List<Rateplan> rateplans);

    /// <summary>
    /// Sorts the caller's list in place and merges neighbours by extending the kept item's End, so
    /// the input items themselves are modified. Example: items with the same Id and Availability
    /// covering the 1st–5th and 6th–9th become one entry covering the 1st–9th. An empty input
    /// returns an empty list.
    /// </summary>
    protected List<AllotmentBase> CombineAllotment(List<AllotmentBase> dirtyList)
    {
        var cleanList = new List<AllotmentBase>();

        // The merge only compares each item with the one kept before it, so the items must be in
        // start order for adjacent ranges to meet.
        dirtyList.Sort(Comparer<AllotmentBase>.Create(((a, b) => a.Start.CompareTo(b.Start))));

        AllotmentBase? pre = null;

        foreach (var item in dirtyList)
        {
            if (pre?.Availability == item.Availability)
            {
                // Ranges merge only when they touch exactly: the next start must be the day after
                // the kept end, and both items must share the same Id.
                if (pre.End.AddDays(1) == item.Start && item.Id == pre.Id)
                {
                    // The merged entry keeps the earlier item's Start and takes over the later
                    // End; the later item is not added to the result.
                    pre.End = item.End;
                    continue;
                }
            }

            pre = item;
            cleanList.Add(pre);
        }

        return cleanList;
    }

    /// <summary>
    /// Returns a price for one row in cents as a string, or zeroPriceValue when the row has no base
    /// price for the requested occupancy. With a rateplan, a percentage surcharge is applied as
    /// price + price/100 × surcharge and rounded to whole units away from zero; a fixed surcharge
    /// is simply added.
    /// </summary>
    private string GetRateString(Boekingstabel tabel, PrijsType priceType, string? zeroPriceValue = null,
        Rateplan? rateplan = null)
    {
        const int factor = 100;


        var rateString = zeroPriceValue;

        decimal? tempPrice = null;
        decimal? tempToeslag = null;
        switch (priceType)
        {
            case PrijsType.SinglePrice:
                tempPrice = tabel.SingleStay;
                // The single-specific surcharge wins; otherwise the plan's general surcharge is
                // used.
                tempToeslag = rateplan?.ToeslagSingle ?? rateplan?.Toeslag;
                break;
            case PrijsType.NightlyPrice:
                tempPrice = tabel.PrijsWaarde;
                tempToeslag = rateplan?.Toeslag;
                break;
            case PrijsType.TriplePrice:
                // Without an explicit triple price, the nightly price plus one extra-person price
                // is used, and the result stays null if neither is set.
                tempPrice = tabel.TripleStay ?? (tabel.ExtraPerson != null ? tabel.PrijsWaarde + tabel.ExtraPerson : null);
                tempToeslag = rateplan?.ToeslagTriple ?? rateplan?.Toeslag;
                // With a fixed surcharge and no triple-specific one, one extra-person surcharge is
                // added on top. Example: Toeslag 5 and ToeslagExtraPerson 3 give 8. Percentage
                // plans never get this addition.
                if (rateplan != null && rateplan.IsPercentage == false &&
                    rateplan is { ToeslagTriple: null, ToeslagExtraPerson: not null })
                {
                    tempToeslag = tempToeslag + rateplan.ToeslagExtraPerson;
                }

                break;
            case PrijsType.QuadPrice:
                // Quad falls back to the nightly price plus two extra-person prices.
                tempPrice = tabel.QuadStay ??
                            (tabel.ExtraPerson != null ? tabel.PrijsWaarde + tabel.ExtraPerson + tabel.ExtraPerson : null);
                tempToeslag = rateplan?.ToeslagQuad ?? rateplan?.Toeslag;
                if (rateplan is { IsPercentage: false, ToeslagQuad: null, ToeslagExtraPerson: not null })
                {
                    // Two extra-person surcharges are added for the fourth guest. Example: 5 + 3 +
                    // 3 = 11.
                    tempToeslag = tempToeslag + rateplan.ToeslagExtraPerson + rateplan.ToeslagExtraPerson;
                }
                break;
        }

        // Without a rateplan the raw price is sent unchanged, only scaled to cents.
        if (tempPrice != null && rateplan == null)
        {
            rateString = (tempPrice * 100).Value.ToString("#");
        }
        else if (tempPrice != null && rateplan != null)
        {
            decimal? toeslagValue = null;

            if (rateplan.IsPercentage)
            {
                // Dividing by 100 first lets the surcharge act as a percent. Example: price 80.50
                // with 10 gives 8.05, so the rate is 88.55, which rounds to 89 and is sent as
                // "8900".
                var percentageMultiplier = tempPrice / factor;

                toeslagValue = percentageMultiplier * tempToeslag;
                decimal? rate = tempPrice + toeslagValue;
                rateString = (decimal.Round(rate ?? 0M, MidpointRounding.AwayFromZero) * 100).ToString("#");
            }
            else
            {
                decimal? rate = tempPrice + tempToeslag;
                // A fixed surcharge is not rounded before scaling. Example: 80 + 5 = 85 is sent as
                // "8500".
                rateString = (rate * factor).Value.ToString("#");
            }
        }

        return rateString;
    }

    /// <summary>
    /// Builds the rates for one room. ToList creates a new filtered list, so the caller's list is
    /// neither filtered nor reordered. When substractDay is set, only end dates are moved back one
    /// day. Rateplan rates come first; the standard rate code is added after them.
    /// </summary>
    protected List<RateBase> GetRates(List<Boekingstabel> tabel, string channelManagerRateCode,
        string channelManagerRoomId, List<Rateplan> rateplans, bool substractDay, string? zeroPriceValue,
        Accommodatie accommodatie,
        ChannelType channelType = ChannelType.Invalid)
    {
        var now = DateTime.UtcNow.Date;

        tabel = tabel.Where(t => t.Datum >= now).ToList();

        tabel.Sort((a, b) => a.Datum.CompareTo(b.Datum));
        var daysToAdd = substractDay ? -1 : 0;

        var returnValue = new List<RateBase>();

        if (rateplans.Count > 0)
        {
            returnValue.AddRange(GetRateplanRates(rateplans, tabel, zeroPriceValue, accommodatie, daysToAdd,
                channelManagerRoomId, channelType));
        }

        // Prevents a second set of rates for the standard code when a rateplan already maps to
        // that same code.
        if (!returnValue.Any(r => r.RatePlanCode == channelManagerRateCode))
        {
            returnValue.AddRange(GetStandardRates(tabel, channelManagerRateCode, channelManagerRoomId, zeroPriceValue,
                accommodatie, daysToAdd));
        }


        return returnValue;
    }

    /// <summary>
    /// Yields nothing for a blank code or one listed in _skipRateplans; passing a null plan means
    /// the raw table prices are sent.
    /// </summary>
    private List<RateBase> GetStandardRates(List<Boekingstabel> tabel, string channelManagerRateCode,
        string channelManagerRoomId, string? zeroPriceValue, Accommodatie accommodatie, int daysToAdd)
    {
        var returnValue = new List<RateBase>();

        if (!string.IsNullOrWhiteSpace(channelManagerRateCode) && !_skipRateplans.Contains(channelManagerRateCode))
        {
            returnValue.AddRange(GetRatesFromBoekingstabel(tabel, channelManagerRateCode,
                channelManagerRoomId, zeroPriceValue, accommodatie,
                daysToAdd, null));
        }

        return returnValue;
    }

    /// <summary>
    /// For each plan, a given channel type with channel settings selects the first setting of that
    /// type and its rate code. A plan that has settings but none of that type yields nothing. Plans
    /// without settings, or calls without a channel type, fall back to the plan's
    /// ChannelManagerCode.
    /// </summary>
    private List<RateBase> GetRateplanRates(List<Rateplan> rateplans, List<Boekingstabel> tabel, string? zeroPriceValue,
        Accommodatie accommodatie, int daysToAdd, string channelManagerRoomId, ChannelType channelType)
    {
        var returnValue = new List<RateBase>();
        foreach (var plan in rateplans)
        {
            if (channelType != ChannelType.Invalid && plan.RateplanChannelSettings.Count() > 0)
            {
                var sett = plan.RateplanChannelSettings.Where(x => x.ChannelType == (int)channelType)
                    .FirstOrDefault();
                if (sett?.ChannelRateCode != null && !sett.ChannelRateCode.IsNullOrEmptyOrWhiteSpace() &&
                    !_skipRateplans.Contains(sett.ChannelRateCode))
                {
                    returnValue.AddRange(GetRatesFromBoekingstabel(tabel, sett.ChannelRateCode, channelManagerRoomId,
                        zeroPriceValue, accommodatie, daysToAdd, plan));
                }
            }
            else if (!plan.ChannelManagerCode.IsNullOrEmptyOrWhiteSpace() &&
                     !_skipRateplans.Contains(plan.ChannelManagerCode))
            {
                returnValue.AddRange(GetRatesFromBoekingstabel(tabel, plan.ChannelManagerCode,
                    channelManagerRoomId, zeroPriceValue, accommodatie, daysToAdd, plan));
            }
        }

        return returnValue;
    }

    /// <summary>
    /// Rows with a nightly price of 0 are skipped. Each remaining row becomes a RateBase, unless it
    /// continues the previous one; all records carry the room id and the accommodation's guest
    /// limits.
    /// </summary>
    private List<RateBase> GetRatesFromBoekingstabel(List<Boekingstabel> tabel, string channelManagerRateCode,
        string channelManagerRoomId, string? zeroPriceValue, Accommodatie accommodatie, int daysToAdd, Rateplan? plan)
    {
        var returnValue = new List<RateBase>();

        RateBase? lastTabelItem = null;

        foreach (var tabelItem in tabel)
        {
            if (tabelItem.PrijsWaarde == 0)
            {
                continue;
            }

            var rate = GetRateString(tabelItem, PrijsType.NightlyPrice, null, plan);
            var singleRate = GetRateString(tabelItem, PrijsType.SinglePrice, zeroPriceValue, plan);
            // For an accommodation with one sleeping place, a missing single price is replaced by
            // the nightly rate.
            if (singleRate == zeroPriceValue && accommodatie.Slaapplaatsen == 1)
            {
                singleRate = rate;
            }

            // Triple and quad get no zeroPriceValue, so they come back null when the row has no
            // price for them.
            var tripleRate = GetRateString(tabelItem, PrijsType.TriplePrice, rateplan: plan);
            var quadRate = GetRateString(tabelItem, PrijsType.QuadPrice, rateplan: plan);


            // Merges with the previous record when all four prices match and the previous End
            // equals this row's start shifted by daysToAdd. Example: with substractDay set, a
            // first row from the 1st to the 3rd ends on the 2nd, and a next row starting on the
            // 3rd shifts to the 2nd, so it extends the record.
            if (rate == lastTabelItem?.AmmountAfterTaxMultipliedBy100 &&
                singleRate == lastTabelItem.SingleUse &&
                tripleRate == lastTabelItem.TripleUse && quadRate == lastTabelItem.QuadUse &&
                lastTabelItem.End == tabelItem.Datum.AddDays(daysToAdd).ToString("yyyy-MM-dd"))
            {
                lastTabelItem.End = tabelItem.EindDatum.AddDays(daysToAdd).ToString("yyyy-MM-dd");
                continue;
            }

            lastTabelItem = new RateBase
            {
                Start = tabelItem.Datum.ToString("yyyy-MM-dd"),
                End = tabelItem.EindDatum.AddDays(daysToAdd).ToString("yyyy-MM-dd"),
                AmmountAfterTaxMultipliedBy100 = rate,
                SingleUse = singleRate,
                TripleUse = tripleRate,
                QuadUse = quadRate,
                RatePlanCode = channelManagerRateCode,
                RoomId = channelManagerRoomId,
                MaxNumberOfGuests = accommodatie.Slaapplaatsen,
                MinNumberOfGuests = accommodatie.MinAantalPersonen
            };


            returnValue.Add(lastTabelItem);
        }

        return returnValue;
    }

    /// <summary>
    /// Virtual, so subclasses can replace it. Emits one restriction per remaining row for every
    /// rate code: the channel-specific codes when a channel type is given, otherwise each plan's
    /// non-blank ChannelManagerCode, plus the standard code with no plan.
    /// </summary>
    protected virtual List<RestrictionBase> GetRestrictions(List<Boekingstabel> tabel, string channelManagerRateCode,
        string channelManagerRoomId, List<Rateplan> rateplans, bool substractDay, ChannelType channelType = ChannelType.Invalid)
    {
        var now = DateTime.UtcNow.Date;

        tabel = tabel.Where(t => t.Datum >= now).ToList();

        tabel.Sort((a, b) => a.Datum.CompareTo(b.Datum));

        var returnValue = new List<RestrictionBase>();
        var priceIds = tabel.Select(b => b.PrijsID).Distinct();

        var actualPrices = _unitOfWork.Prijs.FindWhere(p => priceIds.Contains(p.ID));

        // Read once per call and copied into every restriction.
        var onlyUseMinstayForArrivalDay = _settings.GetSettingsOnline().OnlyUseMinstayForArrivalDay;
        var daysToAdd = substractDay ? -1 : 0;
        List<(string, Rateplan?)> rateplansFiltered = [];

        if (channelType != ChannelType.Invalid)
        {
            var channelRateplans = rateplans
                .SelectMany(p => p.RateplanChannelSettings.Where(s => s.ChannelType == (int)channelType)
                    .Select(x=>{
                        // Sets the setting's back-reference to its plan on the entity itself, so
                        // the tuple below carries the owning rateplan.
                        x.Rateplan = p;
                        return x;
                    }))
                    .Select(x => (x.ChannelRateCode, x.Rateplan)).Distinct().ToList();
            rateplansFiltered.AddRange(channelRateplans);
        }
        else
        {
            rateplansFiltered.AddRange(rateplans.Where(p => !string.IsNullOrWhiteSpace(p.ChannelManagerCode)).Select(p => (p.ChannelManagerCode, p)).Distinct().ToList());
        }


        // The standard code is paired with a null plan, so its rows pass to RateHelper without
        // rateplan adjustments.
        if (!string.IsNullOrWhiteSpace(channelManagerRateCode) && !rateplansFiltered.Any(r => r.Item1 == channelManagerRateCode))
        {
            rateplansFiltered.Add((channelManagerRateCode, null));
        }

        foreach (var tabelItem in tabel)
        {
            foreach (var rateplan in rateplansFiltered)
            {
                var tempTabelRestrictions =
                    RateHelper.AdjustBoekingsTabelRestrictionsAccoringToRateplan(rateplan.Item2, tabelItem);

                // A null result from the rateplan adjustment means no restriction is sent for this
                // code on this row.
                if (tempTabelRestrictions == null) continue;

                // Minimum stay is the same for all seven weekdays. Maximum stay prefers
                // MaxStayOverride, then MaxStay, and falls back to 0.
                var restrictionItem = new RestrictionBase
                {
                    Start = tempTabelRestrictions.Datum,
                    End = tempTabelRestrictions.EindDatum.AddDays(daysToAdd),
                    Closed = tempTabelRestrictions.Uitgeschakeld,
                    RatePlanCode = rateplan.Item1,
                    RoomId = channelManagerRoomId,

                    MinLenghtOfStayMa = tempTabelRestrictions.MinimumAantalNachten,
                    MinLenghtOfStayDi = tempTabelRestrictions.MinimumAantalNachten,
                    MinLenghtOfStayWo = tempTabelRestrictions.MinimumAantalNachten,
                    MinLenghtOfStayDo = tempTabelRestrictions.MinimumAantalNachten,
                    MinLenghtOfStayVr = tempTabelRestrictions.MinimumAantalNachten,
                    MinLenghtOfStayZa = tempTabelRestrictions.MinimumAantalNachten,
                    MinLenghtOfStayZo = tempTabelRestrictions.MinimumAantalNachten,

                    MaxLenghtOfStayMa = tempTabelRestrictions.MaxStayOverride ?? tempTabelRestrictions.MaxStay ?? 0,
                    MaxLenghtOfStayDi = tempTabelRestrictions.MaxStayOverride ?? tempTabelRestrictions.MaxStay ?? 0,
                    MaxLenghtOfStayWo = tempTabelRestrictions.MaxStayOverride ?? tempTabelRestrictions.MaxStay ?? 0,
                    MaxLenghtOfStayDo = tempTabelRestrictions.MaxStayOverride ?? tempTabelRestrictions.MaxStay ?? 0,
                    MaxLenghtOfStayVr = tempTabelRestrictions.MaxStayOverride ?? tempTabelRestrictions.MaxStay ?? 0,
                    MaxLenghtOfStayZa = tempTabelRestrictions.MaxStayOverride ?? tempTabelRestrictions.MaxStay ?? 0,
                    MaxLenghtOfStayZo = tempTabelRestrictions.MaxStayOverride ?? tempTabelRestrictions.MaxStay ?? 0,
                    ActiveDays = (int)GetAankomstFromBoekingstabel(tempTabelRestrictions),
                    ArrivalDays = (int)GetArrivalDay(tempTabelRestrictions),
                    DepartureDays = (int)GetDepartureDay(tempTabelRestrictions),
                    OnlyUseMinstayForArrivalDay = onlyUseMinstayForArrivalDay
                };

                returnValue.Add(restrictionItem);
            }
        }

        return returnValue;
    }

    /// <summary>
    /// Sets the flag of every weekday from Datum up to, but not including, the date of EindDatum.
    /// Example: Friday to Monday gives Friday|Saturday|Sunday. A span of seven days or more sets
    /// all flags, and an end on or before the start gives None.
    /// </summary>
    protected AankomstDagen GetAankomstFromBoekingstabel(Boekingstabel tabel)
    {
        var aankomstDag = AankomstDagen.None;
        var datum = tabel.Datum;
        while (datum < tabel.EindDatum.Date)
        {
            switch (datum.DayOfWeek)
            {
                case DayOfWeek.Monday:
                    aankomstDag |= AankomstDagen.Monday;
                    break;
                case DayOfWeek.Tuesday:
                    aankomstDag |= AankomstDagen.Tuesday;
                    break;
                case DayOfWeek.Wednesday:
                    aankomstDag |= AankomstDagen.Wednesday;
                    break;
                case DayOfWeek.Thursday:
                    aankomstDag |= AankomstDagen.Thursday;
                    break;
                case DayOfWeek.Friday:
                    aankomstDag |= AankomstDagen.Friday;
                    break;
                case DayOfWeek.Saturday:
                    aankomstDag |= AankomstDagen.Saturday;
                    break;
                case DayOfWeek.Sunday:
                    aankomstDag |= AankomstDagen.Sunday;
                    break;
            }

            datum = datum.AddDays(1);
        }


        return aankomstDag;
    }

    /// <summary>
    /// No arrival days when the row is not an arrival day, or when a positive maximum stay is below
    /// a minimum of more than one night. Example: minimum 3 and maximum 2 gives None. A maximum of
    /// 0 counts as no limit.
    /// </summary>
    protected AankomstDagen GetArrivalDay(Boekingstabel tabel)
    {
        if (!tabel.IsAankomstDag ||
            (tabel.MinimumAantalNachten > 1 &&
             (tabel.MaxStayOverride ?? tabel.MaxStay ?? 0) > 0 &&
             (tabel.MaxStayOverride ?? tabel.MaxStay ?? 0) < tabel.MinimumAantalNachten))
        {
            return AankomstDagen.None;
        }

        return GetAankomstFromBoekingstabel(tabel);
    }

    /// <summary>
    /// An unset IsVertrekDag follows the arrival rules, false gives None, and true allows every
    /// weekday in the span regardless of the stay limits.
    /// </summary>
    protected AankomstDagen GetDepartureDay(Boekingstabel tabel)
    {
        if (!tabel.IsVertrekDag.HasValue)
        {
            return GetArrivalDay(tabel);
        }

        if (!tabel.IsVertrekDag.Value)
        {
            return AankomstDagen.None;
        }

        return GetAankomstFromBoekingstabel(tabel);
    }
}
