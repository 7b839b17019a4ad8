/*
 * Asks, for one reservation id, for a sequence of ReserveringenView rows.
 */
using System.Collections.Generic;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business
{
    public class GetSwappableReservationsRequest : IRespondWith<IEnumerable<ReserveringenView>>
    {
        public int ReservationId { get; set; }
    }
}
