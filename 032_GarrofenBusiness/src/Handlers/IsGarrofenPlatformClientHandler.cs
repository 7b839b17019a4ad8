/*
 * Reports the GarrofenPlatformClient flag of the first Park record returned by FindAll.
 */
using System.Linq;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class IsGarrofenPlatformClientHandler : IHandle<IsGarrofenPlatformClientRequest, bool>
    {
        private readonly ILog _logger;
        private readonly IUnitOfWork _UnitOfWork;

        public IsGarrofenPlatformClientHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _logger = LogManager.GetLogger(GetType());
        }

        public bool Handle(IsGarrofenPlatformClientRequest message)
        {
            // With no ordering applied, "first" depends on the order FindAll returns. With no Park
            // rows, FirstOrDefault yields false.
            return _UnitOfWork.Park.FindAll().Select(p => p.GarrofenPlatformClient).FirstOrDefault();
        }
    }
}
