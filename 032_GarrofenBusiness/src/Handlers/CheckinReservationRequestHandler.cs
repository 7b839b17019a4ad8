/*
 * Marks one reservation as checked in when the request carries a pin fragment and a numeric
 * reservation number. The reservation ID is looked up first, then the reservation is loaded into
 * the reservation controller, which changes and saves it with DisableNotify set.
 */
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using System.Linq;

namespace Garrofen.Business.Handlers
{
    public class CheckinReservationRequestHandler : IHandle<CheckinReservationRequest>
    {

        private readonly IReserveringBeheerController _controller; 
        private readonly IUnitOfWork                  _unitOfWork;
    
        
        public CheckinReservationRequestHandler(IReserveringBeheerController controller
                                               ,IUnitOfWork unitOfWork)
        {
            _controller  = controller;
            _unitOfWork  = unitOfWork;
        }

        public void Handle(CheckinReservationRequest message)
        {
            // An empty pin fragment or a reservation number that does not parse as an int makes
            // the request a silent no-op.
            if (!string.IsNullOrEmpty(message.PinPart)
                && int.TryParse(message.ReservationNumber, out var reservationnumber))
            {
                
               
                // Only reservations not yet checked in match, so a repeated request finds nothing.
                // When several reservations match, only the first ID is used.
                var reservationId = _unitOfWork.Reservering.FindWhere(r => r.HcontrolPin.StartsWith(message.PinPart)
                                                                            && r.Reserveringnummer == reservationnumber 
                                                                            && r.Ingechecked       == false)
                                                                            .Select(r => r.ID)
                                                                            .FirstOrDefault();

                // FirstOrDefault on an int projection yields 0 when nothing matches, so 0 means no
                // reservation was found.
                if (reservationId > 0)
                {
                    _controller.DisableNotify = true;
                    _controller.Read(reservationId);
                    _controller.WijzigIngechecked(true, a => true);
                    _controller.Update(0, false, true, true);
                }
                
                
           }
        }
    }
}
