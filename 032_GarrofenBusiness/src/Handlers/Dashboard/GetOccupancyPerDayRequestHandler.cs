using System.Collections.Generic;
using System.Data.Entity;
using Garrofen.Business.Interfaces;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack;


namespace Garrofen.Business.Handlers.Dashboard
{
    public partial class GetOccupancyPerDayRequestHandler : IHandleAsync<GetOccupancyPerDayRequest, List<Garrofen.Business.Interfaces.OccupancyPerDay>>
    {
        /// <summary>
        /// Only the unit of work is held here; the request handling for this partial class lives
        /// elsewhere.
        /// </summary>
        private readonly IUnitOfWork _unitOfWork;

        public GetOccupancyPerDayRequestHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;

        }
    }
}
