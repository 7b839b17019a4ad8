/*
 * Fetches one Klant by int InternalId, 0 unless set.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetGuestByInternalIdRequest : IRespondWith<Klant>
    {
        public int InternalId { get; set; }
    }
}
