/*
 * Checks in or checks out one reservation for a user, and returns a Reservering paired with a
 * sequence of others. The two undo flags are nullable; ForceCheckIn is not.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;

namespace Garrofen.Business
{
    public class CheckInCheckOutReservationRequest : IRespondWith<Tuple<Reservering, IEnumerable<Reservering>>>
    {
        public int UserId { get; set; }
        public int ReservationId { get; set; }
        public bool? UndoCheckIn { get; set; }
        public bool? UndoCheckOut { get; set; }
        public bool ForceCheckIn { get; set; }
    }
}
