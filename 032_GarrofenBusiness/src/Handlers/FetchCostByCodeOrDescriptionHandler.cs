/*
 * Resolves one extra cost from a free-text description. It searches a rate plan's costs first,
 * then an accommodation's costs, then all costs, and stops at the first scope that yields a match.
 * Each scope goes through one shared query method, which tries exact matches before falling back
 * to substring matching.
 */
using System.Collections.Generic;
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using System.Linq;

namespace Garrofen.Business.Handlers;

public partial class FetchCostByCodeOrDescriptionHandler : IHandle<FetchCostByCodeOrDescription, ExtraKosten>
{
    private readonly ILog _log;
    private readonly IUnitOfWork _unitOfWork;

    public FetchCostByCodeOrDescriptionHandler(IUnitOfWork unitOfWork)
    {
        _unitOfWork = unitOfWork;
        _log = LogManager.GetLogger(GetType());
    }

    public ExtraKosten Handle(FetchCostByCodeOrDescription message)
    {
        _log.Info("FetchCostByCodeOrDescriptionHandler", message);

        ExtraKosten extras = null;

        // A rate plan only narrows the candidates; if its costs hold no match, the search widens
        // instead of returning null.
        if (message.RateplanId != null)
        {
            extras = GetExtraKostenForRateplan(message, message.UseChannelCode);
        }

        if (extras == null)
        {
            // Reached when no rate plan was given or its costs held no match; this scope is tried
            // only if an accommodation id was supplied.
            if (message.AccommodationId != null)
            {
                extras = GetExtraKostenForAccommodation(message, message.UseChannelCode);
            }
        }

        if (extras == null)
        {
            // Last resort with no id restriction, so every cost is searched; null comes back only
            // if this also finds nothing.
            extras = GetExtraKosten(message.Description, message.UseChannelCode);
        }

        return extras;
    }

    /// <summary>
    /// The search among the costs of the rate plan.
    /// </summary>
    private ExtraKosten GetExtraKostenForRateplan(FetchCostByCodeOrDescription message, bool useChannelId)
    {
        // An empty list of linked cost IDs makes every later query match nothing, so Handle moves
        // on to the next scope.
        return GetExtraKosten(message.Description, useChannelId,
            _unitOfWork.RateplanCosts.AsNoTracking().Where(c => c.RatePlanID == message.RateplanId).Select(c => c.CostID).ToList());
    }

    /// <summary>
    /// The search among the costs of the accommodation.
    /// </summary>
    private ExtraKosten GetExtraKostenForAccommodation(FetchCostByCodeOrDescription message, bool useChannelId)
    {
        return GetExtraKosten(message.Description, useChannelId,
            _unitOfWork.AccommodatieKosten.AsNoTracking().Where(c => c.Accommodatie == message.AccommodationId).Select(c => c.ExtraKosten).ToList());
    }

    /// <summary>
    /// Searches cost rows joined with their per-country rows, skipping deleted and disabled rows
    /// and those with code -9999.
    /// </summary>
    private ExtraKosten GetExtraKosten(string description, bool useChannelId, List<int> ids = null)
    {
        // With ids the search stays among those costs.
        var kosten = _unitOfWork.ExtraKosten.AsNoTracking();
        if (ids != null)
        {
            kosten = kosten.Where(k => ids.Contains(k.ID));
        }

        // Exact, case-insensitive pass where the channel id counts only when useChannelId is set.
        // The ordering ranks a channel-id hit above a code hit above a description-only hit.
        var ek = (from k in kosten
            join o in _unitOfWork.ExtraKostenLand.AsNoTracking() on k.ID equals o.ExtraKosten
            where k.IsDeleted == null
                  && k.Code != "-9999"
                  && k.Disabled == false
                  && ((useChannelId &&
                       k.ChannelId.ToLower() == description.ToLower()) || // je kan alleen op channeldId zoeken als dit opgegeven is
                      k.Code.ToLower() == description.ToLower() ||
                      o.Omschrijving.ToLower() == description.ToLower() ||
                      o.ChannelManagerCode == description.ToLower())
            select k
            into y
            orderby (useChannelId && y.ChannelId.ToLower() == description.ToLower()) descending,
                (y.Code.ToLower() == description.ToLower()) descending
            select y).FirstOrDefault();
        
        // The substring pass runs only for descriptions longer than three characters: "ontbijt"
        // falls through to it, while "ab" with no exact hit returns null.
        if (ek == null && description.Length > 3)
        {
            // Searches code, country description and channel manager code but not the channel id;
            // the ordering still puts exact channel-id or code hits first.
            ek = (from k in kosten
                join o in _unitOfWork.ExtraKostenLand.AsNoTracking() on k.ID equals o.ExtraKosten
                where k.IsDeleted == null
                      && k.Code != "-9999"
                      && k.Disabled == false
                      && (k.Code.ToLower().Contains(description.ToLower())
                          || o.Omschrijving.ToLower().Contains(description.ToLower()) ||
                          o.ChannelManagerCode.ToLower().Contains(description.ToLower()))
                select k
                into q
                orderby (useChannelId && q.ChannelId.ToLower() == description.ToLower()) descending,
                    (q.Code.ToLower() == description.ToLower()) descending
                select q).FirstOrDefault();
        }
        
        return ek;
    }
}
