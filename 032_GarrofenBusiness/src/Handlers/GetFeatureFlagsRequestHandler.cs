/*
 * Resolves the names of the feature flags active for one database. It first collects the flag IDs
 * enabled on products tied to that database, then returns the names of those flags plus every flag
 * marked enabled for all. Both queries read through the injected services unit of work without
 * change tracking.
 */
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.Services.DbModel;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq.Expressions;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces.Requests;
using System.Linq;
using Garrofen.Business.Interfaces.Models;

namespace Garrofen.Business.Handlers
{
    public class GetFeatureFlagsRequestHandler : IHandleAsync<GetFeatureFlagsRequest, IEnumerable<string>>
    {
        private readonly IServicesUnitOfWork _servicesUnitOfWork;

        public GetFeatureFlagsRequestHandler(IServicesUnitOfWork servicesUnitOfWork)
        {
            _servicesUnitOfWork = servicesUnitOfWork;
        }
        
        public async Task<IEnumerable<string>> Handle(GetFeatureFlagsRequest message)
        {
            // By default the database is matched by name. Products join their flag links on
            // product ID, and only enabled links count.
            var query = from p in _servicesUnitOfWork.Product.AsNoTracking()
                        join fp in _servicesUnitOfWork.FeatureFlagProduct.AsNoTracking() on p.ID equals fp.ProductID
                        where fp.Enabled && p.Database.DatabaseName == message.DatabaseName
                        select fp.FeatureFlagID;

            // A supplied DatabaseId replaces the name filter instead of adding to it.
            if(message.DatabaseId.HasValue)
                query = from p in _servicesUnitOfWork.Product.AsNoTracking()
                        join fp in _servicesUnitOfWork.FeatureFlagProduct.AsNoTracking() on p.ID equals fp.ProductID
                        where fp.Enabled && p.Database.ID == message.DatabaseId
                        select fp.FeatureFlagID;

            var result = await query.ToListAsync();
            
            // A flag qualifies if its ID came from the first query or AllEnabled is true, so an
            // empty ID list still yields the globally enabled flags.
            var featureFlags = await _servicesUnitOfWork.FeatureFlag.FindWhere(f => result.Contains(f.ID) || f.AllEnabled == true).Select(f => f.Name).ToListAsync();
            return featureFlags;
        }
    }
}
