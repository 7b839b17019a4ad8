/*
 * Serves the list of online acceptance terms from a cache and rebuilds it from the database on a
 * miss. On a miss it loads the letter layouts flagged for online acceptance that are not deleted,
 * together with their language rows. It reads the first configured online username and emits one
 * entry per language row, with PDF and HTML document addresses built from that username and the
 * language row's ID. The built list is cached for five minutes under a key tied to the unit of
 * work's Hash, so separate Hash values never share entries.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Caching;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class GetOnlineAcceptanceTermsRequestHandler : IHandleAsync<GetOnlineAcceptanceTermsRequest, List<OnlineAcceptanceTerms>>
    {
        private readonly ILog _logger;
        private readonly IUnitOfWork _UnitOfWork;
        private readonly ICacheClient _cacheClient;
        private string _key;

        public GetOnlineAcceptanceTermsRequestHandler(IUnitOfWork unitOfWork, ICacheClient cacheClient)
        {
            _UnitOfWork = unitOfWork;
            _logger = LogManager.GetLogger(GetType());
            _cacheClient = cacheClient;
            // The key is fixed for the lifetime of the handler. For example, a Hash of "abc" gives
            // "_OnlineAcceptanceTerms_abc".
            _key = "_OnlineAcceptanceTerms_" + _UnitOfWork.Hash;
        }

        public async Task<List<OnlineAcceptanceTerms>> Handle(GetOnlineAcceptanceTermsRequest message)
        {
            // A miss returns null. A cached empty list is not null, so an empty result is also
            // served from the cache until it expires.
            var value = _cacheClient.TryGet<List<OnlineAcceptanceTerms>>(_key);
            
            if (value == null)
            {
                var acceptanceTerms = await _UnitOfWork.LayoutBrief
                    .IncludeOptimized(l => l.LayoutBriefTalen)
                    .Where(l => l.UseForOnlineAcceptanceTerms == true && l.IsDeleted == null).ToListAsync();

                // If there are no settings rows this is null. string.Format then inserts an empty
                // string in its place in both addresses.
                var gebruikersnaam = await _UnitOfWork.InstellingenOnline.AsNoTracking()
                    .Select(i => i.Gebruikersnaam).FirstOrDefaultAsync();

                var result = new List<OnlineAcceptanceTerms>();
                foreach (var at in acceptanceTerms)
                {
                    foreach (var layoutBriefTaal in at.LayoutBriefTalen)
                    {
                        // Two layouts with three language rows between them yield three entries. A
                        // blank language subject falls back to the layout's Naam.
                        result.Add(new OnlineAcceptanceTerms()
                        {
                            LanguageID = layoutBriefTaal.TaalID,
                            Name = string.IsNullOrWhiteSpace(layoutBriefTaal.Onderwerp) ? at.Naam : layoutBriefTaal.Onderwerp,
                            DocumentPdf = string.Format("https://cdn.booking-docs.example/{0}/terms{1}.pdf", gebruikersnaam, layoutBriefTaal.ID),
                            DocumentHtml = string.Format("https://cdn.booking-docs.example/{0}/terms{1}.html", gebruikersnaam, layoutBriefTaal.ID),
                        });
                    }
                }

                // Every call within the five minutes returns this same list instance, so callers
                // that change it alter the cached copy for other callers.
                _cacheClient.TrySet(_key, result, TimeSpan.FromMinutes(5));
                return result;
            }

            return value;
        }
    }
}
