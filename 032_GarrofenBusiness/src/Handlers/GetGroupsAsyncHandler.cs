using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Linq.Expressions;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Caching;
using ServiceStack.Logging;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers
{
    public class GetGroupsAsyncHandler : IHandleAsync<GetAllGroupsRequest, List<ReserveringGroep>>
    {
        private readonly ILog _logger;
        private readonly IUnitOfWork _UnitOfWork;
        private readonly ICacheClient _cacheclient;
        
        public GetGroupsAsyncHandler(IUnitOfWork unitOfWork, ICacheClient cacheclient)
        {
            _UnitOfWork = unitOfWork;
            _cacheclient = cacheclient;
            _logger = LogManager.GetLogger(GetType());
        }
        
        public async Task<List<ReserveringGroep>> Handle(GetAllGroupsRequest message)
        {
            _logger.Info("GetAllGroupsHandler", message);
            
            // Op het multitenant platform zonder platformkey geen groepen teruggeven
            if (_UnitOfWork.DatabaseName == "bookzoplatform" && string.IsNullOrWhiteSpace(message.Platformkey))
            {
                return new List<ReserveringGroep>();
            }
            
            var bookableAccommodations = await _UnitOfWork.Accommodatie.AsNoTracking()
                .Where(GetAllGroupsPredicate(message))
                .Select(a => new { a.ID, a.ReserveringGroepID, a.IsMaster })
                .ToListAsync();
            
            // Deferred over the in-memory list, so EF sends these group ids as constants in an IN
            // clause when the query runs. A group id repeated by several units is harmless there.
            var bookableGroupIds = bookableAccommodations.Select(x => x.ReserveringGroepID);

            var reserveringen = _UnitOfWork.ReserveringGroep
                .IncludeOptimized(g => g.Omschrijvingen)
                .Where(g => bookableGroupIds.Contains(g.ID) && (message.GroupId == null || message.GroupId == g.ID));

            var parkconfigs = new List<Park>();

            // Als het een platformaccount is kijken we van welk platform die kent middels apikey &
            // vanuit daar halen we de gerelateerde parkconfiguratie op (overkoepelende configuratie)
            if (!string.IsNullOrWhiteSpace(message.Platformkey))
            {
                // This stays an IQueryable, so it is composed into the park query and the group
                // query below as a subquery rather than being loaded separately.
                var parkconfigids = _UnitOfWork.Park.FindWhere(p => p.GarrofenPlatformLoginAPIKey == message.Platformkey).Select(p => p.ID);

                parkconfigs = _UnitOfWork.Park.FindWhere(p => parkconfigids.Contains(p.ID)).ToList();

                // dan is het een platform dus alleen groepen van de parken met de platformkey
                reserveringen = reserveringen.Where(q => q.ParkID != null && parkconfigids.Contains(q.ParkID.Value));
            }

            var groups = await reserveringen.ToListAsync();

            var returnvalue = groups.Select(g =>
            {
                //kan zijn dat de masterunit geen online beschikbare unit is dan moeten we toch een
                //eigenaar hebben dus die die het eerst wordt gevonden
                g.Accommodatie = new List<Accommodatie>();
                // Every group left here has at least one unit in bookableAccommodations, because
                // the group query was filtered on those ids. That is why First() below cannot
                // throw.
                var ismaster = bookableAccommodations.Where(x => x.ReserveringGroepID == g.ID && x.IsMaster).Any();
                
                if (ismaster)
                {
                    // With several master units in a group, the first one returned is used. The
                    // list has no ORDER BY, so which one that is follows the database's row order.
                    g.Accommodatie.Add(new Accommodatie
                    {
                        ID = bookableAccommodations.Where(x => x.ReserveringGroepID == g.ID && x.IsMaster)
                            .Select(x => x.ID)
                            .First()
                    });
                }
                else
                {
                    g.Accommodatie.Add(new Accommodatie
                    {
                        ID = bookableAccommodations.Where(x => x.ReserveringGroepID == g.ID)
                            .Select(x => x.ID)
                            .First()
                    });
                }

                // Without a platformkey parkconfigs stays empty and ApiKey is null. A group whose
                // ParkID is null also gets null, because no park ID equals null.
                g.ApiKey = parkconfigs.Where(p => p.ID == g.ParkID).Select(p => p.GarrofenPlatformLoginName).FirstOrDefault();

                return g;
            }).ToList();

            return returnvalue.OrderBy(g => g.SortNumber).ToList(); 
        }

        /// <summary>
        /// preconditions für verfügbarkeit
        /// </summary>
        /// <param name="message"></param>
        private static Expression<Func<Accommodatie, bool>> GetAllGroupsPredicate(GetAllGroupsRequest message)
        {
            // In both cases deleted units (IsDeleted set) are excluded. Groups containing only
            // such units are therefore never returned.
            if (message.GetOnlineOnly)
            {
                // alle accommodatie die online beschikbaar zijn en niet verwijderd
                return a => a.IsDeleted == null && a.OnlineBeschikbaar;
            }

            return a => a.IsDeleted == null;
        }

    }
}
