/*
 * Deletes the reservation named by a task, but only while it is an option or an inbox request, and
 * reports the outcome as a TaskResult instead of throwing. A missing or zero id fails at once. A
 * reservation not found among the live rows counts as success, so a repeated request also
 * succeeds. The delete itself goes through the reservation management controller, which is
 * silenced and loaded with the reservation before Delete is called.
 */
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Handlers;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using ServiceStack;
using ServiceStack.Logging;
using TaskResult = Garrofen.Business.Interfaces.Helpers.TaskResult;

namespace Garrofen.Business.Handlers
{
    public class RemoveOptionRequestHandler : IHandle<RemoveOptionRequest, TaskResult>
    {
        private readonly IReserveringBeheerController _controller;
        private readonly IUnitOfWork _UnitOfWork;
        private readonly ILog _Logger;


        public RemoveOptionRequestHandler(IReserveringBeheerController controller, IUnitOfWork unitOfWork)
        {
            _Logger = LogManager.GetLogger(GetType());
            _controller = controller;
            _UnitOfWork = unitOfWork;
        }

        public TaskResult Handle(RemoveOptionRequest message)
        {
            // GetValueOrDefault turns a null id into 0, so both null and 0 end here.
            if(message.Task.ReservationId.GetValueOrDefault() == 0)
                return new TaskResult {success = false, Message = "No reservation"};

            _Logger.Info("CancelReservationRequestHandler", message);

            // IsDeleted == null marks live rows, so a soft-deleted reservation is treated like a
            // missing one.
            var reservation = _UnitOfWork.Reservering.FindWhere(r => r.ID == message.Task.ReservationId && r.IsDeleted == null).FirstOrDefault();
            if(reservation == null)
                return new TaskResult {success = true, Message = "Reservation already deleted"};

            //Only delete if reservation is a option or if reservation is form the Inbox
            if((ReserveringStatus) reservation.Status == ReserveringStatus.Optie || (ReserveringStatus)reservation.Status == ReserveringStatus.ExternalSearchingForReservation)
            {
                // Order matters: notifications are switched off first, and Delete takes no id, so
                // it acts on what Read loaded. The flag is not reset here and stays set on this
                // controller instance.
                _controller.DisableNotify = true;
                _controller.Read(reservation.ID);
                _controller.Delete();
                return new TaskResult {success = true, Message = "Reservation deleted"};
            }
            // Any other status, such as a confirmed booking, is left untouched and reported as a
            // failure.
            return new TaskResult {success = false, Message = "Reservation cannot be deleted because it is not an option"};
        }
    }
}
