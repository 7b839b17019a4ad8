/*
 * Returns the stored Bestand bytes of the Bijlage whose ID equals the request Id.
 */
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using System.Data.Entity;

namespace Garrofen.Business.Handlers
{
    public class GetBijlageRequestHandler : IHandleAsync<GetBijlageRequest, byte[]>
    {

        #region Private Members
        private readonly ILog _log;
        private readonly IUnitOfWork _UnitOfWork;
        #endregion

        #region Public Methods
        public GetBijlageRequestHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public Task<byte[]> Handle(GetBijlageRequest message)
        {
            _log.Info("GetBijlageRequestHandler", message);
            // AsNoTracking keeps the entity out of the change tracker for this read. The
            // projection fetches only the byte column. When no row matches, the task yields null.
            return _UnitOfWork.Bijlage.AsNoTracking().Where(b => b.ID == message.Id).Select(b => b.Bestand).FirstOrDefaultAsync();
        }
        #endregion
    }
}
