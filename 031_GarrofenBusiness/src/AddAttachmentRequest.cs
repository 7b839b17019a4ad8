/*
 * Carries a named attachment, held as a string, for one reservation id and is answered with a
 * bool.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business
{
    public class AddAttachmentRequest : IRespondWith<bool>
    {
        public int ReservationId { get; set; }
        public string AttachmentName { get; set; }
        public string Attachment { get; set; }
    }
}
