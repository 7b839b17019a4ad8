/*
 * Looks up a customer by OpenID through a cache. The newest change timestamp among matching
 * non-deleted customers is read cheaply first, then passed with the cache key to the cache helper,
 * whose factory loads the full customer. The factory also loads the customer's connected owners
 * and fills in each owner's email, contact person and ID from the same customer table.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Caching;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class GetCustomerByOpenIdRequestHandler : IHandleAsync<GetCustomerByOpenIdRequest, Klant>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _unitOfWork;
        private readonly ICacheClient _cacheClient;

        public GetCustomerByOpenIdRequestHandler(IUnitOfWork unitOfWork,
            ICacheClient cacheClient)
        {
            _log = LogManager.GetLogger(GetType());
            _unitOfWork = unitOfWork;
            _cacheClient = cacheClient;
        }

        public async Task<Klant> Handle(GetCustomerByOpenIdRequest message)
        {
            _log.Info(nameof(GetCustomerByOpenIdRequestHandler), message);

            // The key holds both the unit-of-work Hash and the OpenId, so each combination gets
            // its own cache entry.
            var cacheKey = $"GetCustomerByOpenIdRequest_00008_{_unitOfWork.Hash}_{message.OpenId}";

            // The final ordering on the timestamp alone means this yields the newest change time
            // of any matching customer, not that of the customer chosen below.
            var dateChangedList = await _unitOfWork.Klant.AsNoTracking()
                .Where(x => x.Openid == message.OpenId && x.IsDeleted == null)
                .OrderByDescending(x => x.KlantType)
                .Select(k => k.DatumtijdLaatstGewijzigd)
                .OrderByDescending(x => x).FirstOrDefaultAsync();

            // With no matching customer, or a null timestamp, this becomes DateTime.MinValue.
            DateTime dateChanged = dateChangedList.GetValueOrDefault();

            var customer = await _cacheClient.GetOrAddWithDateChangedAsync<Klant>(cacheKey, async (s, c) =>
            {
                // The highest KlantType wins, and ties go to the most recent change;
                // ConnectedOwners is included so the owners can be enumerated afterwards.
                var klant = await _unitOfWork.Klant.FindAll()
                    .Include("ConnectedOwners")
                    .Where(x => x.Openid == message.OpenId && x.IsDeleted == null)
                    .OrderByDescending(x => x.KlantType)
                    .ThenByDescending(x =>x.DatumtijdLaatstGewijzigd)
                    .FirstOrDefaultAsync();

                if (klant != null && klant.ConnectedOwners.Any())
                {
                    List<int> ids = klant.ConnectedOwners.Select(o => o.ConnectedOwnerId).ToList();
                    // Only email, contact person and ID are projected for the owners, matched by
                    // the ids collected above.
                    var items = _unitOfWork.Klant.FindWhere(k => ids.Contains(k.ID))
                        .Select(k => new { k.Email, k.Contactpersoon, k.ID });

                    foreach (var owner in klant.ConnectedOwners)
                    {
                        var connectedOwner = items.Where(o => o.ID == owner.ConnectedOwnerId).FirstOrDefault();
                        owner.ConnectedOwnerItem = new ConnectedOwnerItem()
                        {
                            Id = connectedOwner.ID,
                            Email = connectedOwner.Email,
                            Name = connectedOwner.Contactpersoon
                        };
                    }
                }

                // When no customer matches, the list holds one null entry, so the result below is
                // null.
                return new List<Klant> { klant };
            }, dateChanged);

            var result = customer.FirstOrDefault();

            return result;

        }
    }
}
