using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// Looks up a country by name, also accepting a code, with the Netherlands as the fallback.
    /// </summary>
    public class FetchCountryByNameRequestHandler : IHandleAsync<FetchCountryByNameRequest, Land>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _UnitOfWork;


        public FetchCountryByNameRequestHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public Task<Land> Handle(FetchCountryByNameRequest message)
        {
            // The name is compared against both the name and code columns, so a code passed as a
            // name still matches.
            var amsterdamn = _UnitOfWork.Land.AsNoTracking().Where(l =>
            l.Landnaam.ToLower() == message.Name.ToLower()
            || l.Landcode.ToLower() == message.Name.ToLower()
            || l.Landnaam.ToLower() == "nederland");
            //we only want to search for Nederland if there is a result that matches, NL should be only search option when there are no other matches for country!
            if (amsterdamn.Any(l => l.Landnaam != "nederland"))
                return amsterdamn.Where(r => r.Landnaam != "nederland").FirstOrDefaultAsync();
            // Returns the Netherlands row only when nothing else matched, and null if that row is
            // missing too.
            return amsterdamn.FirstOrDefaultAsync();
        }
    }
}
