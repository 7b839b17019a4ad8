/*
 * Returns price definitions as DTOs, filtered by a date range and optionally by one accommodation.
 * All non-deleted prices, with their texts and periods, are loaded once into the cache under a key
 * tied to the unit of work. They are stamped with the newest price change time. Each request
 * filters that cached list in memory. With an object id, it also queries the booking table for the
 * price ids that object uses.
 */
using Garrofen.Business.Requests;
using Garrofen.Dto;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Caching;
using ServiceStack.Logging;
using System.Collections.Generic;
using System.Data.Entity;
using System;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Data.Models;

namespace Garrofen.Business.Handlers
{
    public partial class GetPriceDefinitionsHandler : IHandleAsync<GetPriceDefinitionRequest, List<PriceDefinition>>
    {
        private readonly ILog _logger;
        private readonly IUnitOfWork _UnitOfWork;
        private readonly ICacheClient _CacheClient;
        private string _key;

        public GetPriceDefinitionsHandler(IUnitOfWork unitOfWork, ICacheClient cacheClient)
        {
            _UnitOfWork = unitOfWork;
            _logger = LogManager.GetLogger(GetType());
            // The key depends only on the unit of work's hash, so every request on the same unit
            // of work shares one cached list.
            _key = "_priceDef_" + _UnitOfWork.Hash;
            _CacheClient = cacheClient;
        }

        /// <summary>
        /// The prices whose validity overlaps From..Until (Until left at MinValue: no end), and with
        /// ObjectId only those the object's booking table rows use. All prices are cached per unit of
        /// work until a price changes.
        /// </summary>
        public async Task<List<PriceDefinition>> Handle(GetPriceDefinitionRequest message)
        {
            _logger.Info("GetPriceDefinitionsHandler", message);
            // On an empty price table this is DateTime.MinValue.
            var lastChanged = (await _UnitOfWork.Prijs.FindAll().MaxAsync(p => p.DatumtijdLaatstGewijzigd)).GetValueOrDefault();
            // ToDto runs after ToListAsync because it is a C# method that the query provider
            // cannot translate. The Include calls load the descriptions and periods it reads.
            var all = await _CacheClient.GetOrAddWithDateChangedAsync<PriceDefinition>(_key, async (s, cached) =>
                (await _UnitOfWork.Prijs.AsNoTracking().Include(p => p.PrijsOmschrijving).Include(p => p.PrijsPeriode)
                    .Where(p => p.IsDeleted == null).ToListAsync()).Select(ToDto).ToList(), lastChanged);

            // Overlap test. A price from day 5 to day 15 matches a request from day 15 to day 25,
            // because 5 <= 25 and 15 >= 15.
            var prices = all.Where(p => (message.Until == DateTime.MinValue || p.From <= message.Until) && p.Until >= message.From);
            if (message.ObjectId.HasValue)
            {
                // Distinct price ids from this object's booking table rows. The object filter
                // composes onto the deferred date filter before the single ToList.
                var priceIds = await _UnitOfWork.Boekingstabel.AsNoTracking().Where(b => b.AccommodatieID == message.ObjectId).Select(b => b.PrijsID).Distinct().ToListAsync();
                prices = prices.Where(p => priceIds.Contains(p.Id));
            }
            return prices.ToList();
        }

        /// <summary>
        /// A null Vertrekdagen stays null through the nullable enum cast. Texts and Periods rely on
        /// the navigation collections having been included.
        /// </summary>
        private static PriceDefinition ToDto(Prijs p) => new PriceDefinition
        {
            Id = p.ID, Name = p.Naam, From = p.Vanaf, Until = p.Tot, Price = p.PrijsWaarde,
            PriceMon = p.PrijsMa, PriceTue = p.PrijsDi, PriceWed = p.PrijsWo, PriceThu = p.PrijsDo, PriceFri = p.PrijsVr, PriceSat = p.PrijsZa, PriceSun = p.PrijsZo,
            NumberOfNights = p.AantalNachten, MinNumberOfNights = p.MinimumAantalNachten,
            ArrivalDays = (ArrivalDays)p.Aankomstdagen, DepartureDays = (ArrivalDays?)p.Vertrekdagen,
            Texts = p.PrijsOmschrijving.Select(o => new PriceText { LanguageId = o.TaalID, PriceId = o.PrijsID, Name = o.Omschrijving }).ToList(),
            Periods = p.PrijsPeriode.Select(o => new PriceDefinitionPeriods { From = o.Vanaf, Until = o.Tot }).ToList(),
            MinNumberOfNightsMon = p.MinAantalNachtenMa, MinNumberOfNightsTue = p.MinAantalNachtenDi, MinNumberOfNightsWed = p.MinAantalNachtenWo, MinNumberOfNightsThu = p.MinAantalNachtenDo,
            MinNumberOfNightsFri = p.MinAantalNachtenVr, MinNumberOfNightsSat = p.MinAantalNachtenZa, MinNumberOfNightsSun = p.MinAantalNachtenZo
        };
    }
}
