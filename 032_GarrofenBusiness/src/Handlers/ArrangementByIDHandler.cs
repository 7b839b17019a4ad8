/*
 * Answers a request for one arrangement by id: it reads the unit of work's arrangement repository,
 * loads related accommodations, extra costs and land-language data, and returns the matching row
 * not marked deleted, or null.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using static Garrofen.Data.Models.Arrangement;
using Garrofen.Gateways.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.Models;
using ServiceStack.Logging;
using System.Diagnostics.Eventing.Reader;
using System.Linq;
using Z.EntityFramework.Plus;
using System.Data.SqlClient;

namespace Garrofen.Business.Handlers
{
    public class ArrangementByIDHandler : IHandle<ArrangementByIDRequest, Arrangement>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _UnitOfWork;
        public ArrangementByIDHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            // The logger is named after the runtime type, so a subclass logs under its own name.
            _log = LogManager.GetLogger(GetType());
        }

        public Arrangement Handle(ArrangementByIDRequest message)
        {
            _log.Info("ArrangementsHandler", message);
            
            // Each IncludeOptimizedByPath eagerly loads one navigation chain via
            // Z.EntityFramework.Plus; only rows whose IsDeleted is null count, and FirstOrDefault
            // yields null when none has the id.
            return _UnitOfWork.Arrangement.FindAll().IncludeOptimizedByPath("ArrangementAccommodaties.Accommodatie1")
                                                    .IncludeOptimizedByPath("ArrangementExtraKosten.ExtraKosten1")
                                                    .IncludeOptimizedByPath("ArrangementLand.Taal1")
                                                    .Where(a => a.IsDeleted == null && a.ID == message.Id.Value).FirstOrDefault();           
        }
    }
}
