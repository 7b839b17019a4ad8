/*
 * Request typed to a MailDto for one reservation id, layout id and DocumentType.
 */
using Garrofen.Business.Interfaces.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class GetEmailPrefillRequest : IRespondWith<MailDto>
    {
        public int ReservationId { get; set; }
        public int LayoutId { get; set; }
        public DocumentType DocumentType { get; set; }
    }
}
