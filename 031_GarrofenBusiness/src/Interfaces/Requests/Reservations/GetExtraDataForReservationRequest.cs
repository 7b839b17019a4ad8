/*
 * Takes a set of reservations and answers with a single ExtraDataForReservation, not one per
 * reservation.
 */
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;
using Garrofen.OTA.Classes.Definitions;


namespace Garrofen.Business.Interfaces.Requests.Reservations
{
    public class GetExtraDataForReservationRequest : IRespondWith<ExtraDataForReservation>
    {
        public IEnumerable<Reservation> Reservations { get; set; }        
    }
}
