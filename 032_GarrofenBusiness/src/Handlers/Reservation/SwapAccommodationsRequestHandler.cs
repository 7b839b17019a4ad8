/*
 * Swaps the accommodations of two reservations with a single controller call after DisableNotify
 * is set. The request supplies both reservation IDs and both accommodation IDs, passed in
 * source-then-target order. No audit record is written here.
 */
using System;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers.Reservation
{
    public class SwapAccommodationsRequestHandler : IHandleAsync<SwapAccommodationsRequest>
    {
        private readonly IReserveringBeheerController _controller;
        private readonly ILog _logger;
        private readonly IAuditHelper _auditHelper;

        public SwapAccommodationsRequestHandler(IReserveringBeheerController controller, IAuditHelper auditHelper)
        {
            _controller = controller;
            this._auditHelper = auditHelper;
            _logger = LogManager.GetLogger(GetType());
        }

        public async Task Handle(SwapAccommodationsRequest request)
        {
            _logger.Info("SwapAccommodationsRequestHandler", request);

            _controller.DisableNotify = true;
            _controller.SwapAccommodationsOfReservations(request.SourceReservationId, request.TargetReservationId, request.SourceAccommodationId, request.TargetAccommodationId);

            // There is no other await, so this keeps the method async while the swap runs
            // synchronously.
            await Task.CompletedTask;
        }
    }
}
