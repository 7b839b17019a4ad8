/*
 * Returns every arrangement that is not flagged as deleted. Its linked accommodations, extra costs
 * and country/language rows are loaded too, so callers can read them without further queries.
 */
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;
using System.Linq;
using Garrofen.Data.Interfaces;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers.GarrofenOnline
{
    /// <summary>
    /// Get all available arrangements
    /// </summary>
    public class GetAllArrangementenRequestHandler : IHandle<GetAllArrangementenRequest, IEnumerable<Arrangement>>
    {
        private readonly IUnitOfWork _unitOfWork;

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="unitOfWork"></param>
        public GetAllArrangementenRequestHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
        }

        /// <summary>
        /// Get all available arrangements
        /// </summary>
        /// <param name="message"></param>
        /// <returns></returns>
        public IEnumerable<Arrangement> Handle(GetAllArrangementenRequest message)
        {
            // IncludeOptimizedByPath loads each named path in its own query. A null IsDeleted
            // marks an arrangement as not deleted, and ToList runs the queries before returning.
            return _unitOfWork.Arrangement.IncludeOptimizedByPath("ArrangementAccommodaties.Accommodatie1").IncludeOptimizedByPath("ArrangementExtraKosten.ExtraKosten1").IncludeOptimizedByPath("ArrangementLand.Taal1").Where(a => a.IsDeleted == null).ToList();
        }
    }
}
