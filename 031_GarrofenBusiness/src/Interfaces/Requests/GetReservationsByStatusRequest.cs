/*
 * Carries a Start to End range and a set of ReservationStatus values, declaring ReserveringenView
 * items as its reply type.
 */
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetReservationsByStatusRequest : IRespondWith<IEnumerable<ReserveringenView>>
    {
        public DateTime Start { get; set; }
        public DateTime End { get; set; }
        public IEnumerable<ReservationStatus> Status { get; set; }
    }
}
