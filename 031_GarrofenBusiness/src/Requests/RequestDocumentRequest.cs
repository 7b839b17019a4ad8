/*
 * An IRequest message naming a document by generate type, DocumentType and its id, a reservation
 * id, a string identifier and the reservation's ReserveringStatus.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.Business.Interfaces.Models;

namespace Garrofen.Business.Requests
{
    public class RequestDocumentRequest : IRequest
    {
        public DocumentGenerateType GenerateType { get; set; }

        public DocumentType DocumentType {get; set; }
        public int DocumentTypeId { get; set; }
        public int ReservationId { get; set; }
        public string DocumentIdentifier { get; set; }

        public ReserveringStatus ReservationStatus { get; set; }
    }
}
