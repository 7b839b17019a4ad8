/*
 * Clears the checked-in flag on every live, checked-in reservation that has a line on the
 * accommodation identified by the request's email fragment. The accommodation ID is found first,
 * then the matching reservation IDs. Each reservation is then loaded, changed and updated through
 * the shared reservation controller.
 */
using System.Linq;
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class CheckoutReservationRequestHandler : IHandle<CheckoutReservationRequest>
    {
       
        private readonly IReserveringBeheerController _controller;
        private readonly IUnitOfWork                  _unitOfWork;
        public CheckoutReservationRequestHandler(IReserveringBeheerController controller, IUnitOfWork unitOfWork)
        {
            _controller  = controller;
            _unitOfWork  = unitOfWork;
        }

        public void Handle(CheckoutReservationRequest message)
        {   
            // Contains matches any accommodation whose HcontrolEmail includes the given text. The
            // first returned ID is used, and 0 means none matched.
            var accommodatieId = _unitOfWork.Accommodatie.FindWhere(a => a.HcontrolEmail.Contains(message.Emailhcontrol)).Select(a => a.ID).FirstOrDefault();

            if (accommodatieId != 0)
            {
                // A reservation with several lines on this accommodation appears once per line in
                // the join, so Distinct keeps each reservation ID once. ToArray runs the query
                // before the controller starts changing data.
                var reservationIds = _unitOfWork.Reservering.AsNoTracking()
                                                            .Join(_unitOfWork.ReserveringRegel.AsNoTracking(),
                                                                  r => r.ID, rr => rr.Reservering,
                                                                  (r, rr) => new { r = r, rr = rr })
                                                            .Where(h => h.r.Ingechecked == true
                                                                     && h.r.IsDeleted == null
                                                                     && h.rr.Accommodatie == accommodatieId)
                                                            .Select(h => h.r.ID).Distinct().ToArray();

                foreach (var id in reservationIds)
                {
                    _controller.DisableNotify = true;
                    _controller.Read(id);
                    _controller.WijzigIngechecked(false, a => false);
                    _controller.Update(0, false, true, true);
                }
            }
        }
    }
}
