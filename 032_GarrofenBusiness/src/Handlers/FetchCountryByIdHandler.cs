/*
 * Looks up one Land record by the country id carried in a FetchCountryByIdRequest, logging each
 * request and handing back the pending database query for the caller to await.
 */
using Garrofen.Business.Helpers;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Handlers
{
    public class FetchCountryByIdHandler : IHandleAsync<FetchCountryByIdRequest, Land>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _unitOfWork;

        public FetchCountryByIdHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public Task<Land> Handle(FetchCountryByIdRequest message)
        {
            _log.Info("FetchCountryByIdHandler",message);
            // The task is returned without awaiting, so query errors surface when the caller
            // awaits it; with no matching ID it yields the default value (null for a class), and
            // with duplicate IDs only the first row.
            return _unitOfWork.Land
                .FindWhere(l => l.ID == message.Country)
                .FirstOrDefaultAsync();
        }
    }
}
