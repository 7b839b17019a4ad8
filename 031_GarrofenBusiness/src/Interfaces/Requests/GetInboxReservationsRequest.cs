/*
 * Memberless message declaring ReserveringenGroupedView items as its reply; its constructor does
 * nothing.
 */
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetInboxReservationsRequest : IRespondWith<IEnumerable<ReserveringenGroupedView>>
    {
        public GetInboxReservationsRequest()
        {
           
        }

    }
}
