using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using System.Collections.Generic;
using System.Data.Entity;
using Garrofen.Data.Models;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers
{
    public partial class FindReservationRequestHander : IHandleAsync<FindReservationRequest, List<FindReservationResult>>
    {
        /// <summary>
        /// The members here are set only by the constructor; the handling logic lives in the other
        /// part of this partial class.
        /// </summary>
        private readonly ILog _log;
        private readonly IUnitOfWork _unitOfWork;
        private readonly IAccommodationController _accController;
        private readonly ISettingsController _settingsController;

        /// <summary>
        /// All three dependencies are stored as given.
        /// </summary>
        public FindReservationRequestHander(IUnitOfWork unitOfWork, IAccommodationController accController, ISettingsController settingsController)
        {
            _unitOfWork = unitOfWork;
            _log = LogManager.GetLogger(this.GetType());
            _accController = accController;
            _settingsController = settingsController;
        }
    }
}
