/*
 * Resolves a Land from a code or name in the request, with the row named "nederland" as fallback.
 * The async and sync Handle methods build the same query and apply the same fallback rule. The
 * explicit interface member is the blocking version, used when the handler is called as IHandle.
 */
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class FetchCountryByCodeRequestHandler : IHandleAsync<FetchCountryByCodeRequest, Land>, IHandle<FetchCountryByCodeRequest, Land>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _UnitOfWork;


        public FetchCountryByCodeRequestHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public Task<Land> Handle(FetchCountryByCodeRequest message)
        {
            // Both sides are lowercased so matching ignores case. The query is deferred and runs
            // only at Any or FirstOrDefault.
            var amsterdamn = _UnitOfWork.Land.AsNoTracking().Where(l =>
                l.Landnaam.ToLower() == message.Code.ToLower()
                || l.Landcode.ToLower() == message.Code.ToLower()
                || l.Landnaam.ToLower() == "nederland");

            // With NumberOfCharacters 2 the query is rebuilt so the code is compared against
            // LandcodeTweeLetterig instead of Landcode. Example: Code "de" with 2 matches
            // LandcodeTweeLetterig "DE".
            if (message.NumberOfCharacters == 2)
            {
                amsterdamn = _UnitOfWork.Land.AsNoTracking().Where(l =>
                    l.Landnaam.ToLower() == message.Code.ToLower()
                    || l.LandcodeTweeLetterig.ToLower() == message.Code.ToLower() 
                    || l.Landnaam.ToLower() == "nederland");
            }

            //we only want to search for Nederland if there is a result that matches, NL should be only search option when there are no other matches for country!
            if (amsterdamn.Any(l => l.Landnaam != "nederland"))
                return amsterdamn.Where(r => r.Landnaam != "nederland").FirstOrDefaultAsync();
            // Reached when no other row matched. It returns the fallback row, or null if no row is
            // named "nederland". With no OrderBy, "first" is whatever order the database returns.
            return amsterdamn.FirstOrDefaultAsync();
        }

        /// <summary>
        /// Blocking variant of the async Handle. It runs the same filters and needs two database
        /// round trips, Any then FirstOrDefault.
        /// </summary>
        Land IHandle<FetchCountryByCodeRequest, Land>.Handle(FetchCountryByCodeRequest message)
        {
            var countries = _UnitOfWork.Land.AsNoTracking().Where(l =>
                l.Landnaam.ToLower() == message.Code.ToLower()
                || l.Landcode.ToLower() == message.Code.ToLower()
                || l.Landnaam.ToLower() == "nederland");

            if (message.NumberOfCharacters == 2)
            {
                countries = _UnitOfWork.Land.AsNoTracking().Where(l =>
                    l.Landnaam.ToLower() == message.Code.ToLower()
                    || l.LandcodeTweeLetterig.ToLower() == message.Code.ToLower()
                    || l.Landnaam.ToLower() == "nederland");
            }

            // If any non-fallback row matches, the fallback row is filtered out. For example, Code
            // "BE" matching Belgium returns Belgium even though the Nederland row also matched.
            if (countries.Any(l => l.Landnaam != "nederland"))
                return countries.Where(r => r.Landnaam != "nederland").FirstOrDefault();
            return countries.FirstOrDefault();
        }
    }
}
