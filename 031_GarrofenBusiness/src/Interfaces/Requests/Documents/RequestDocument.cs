/*
 * Document description with the same fields as GenerateDocumentRequest minus SendByUsername and
 * the messaging interface; DocumentTypeId is a plain int, so it defaults to 0.
 */
using Garrofen.Business.Interfaces.Models;
using Garrofen.Data.Models;


namespace Garrofen.Business.Interfaces.Requests.Documents
{
    public class RequestDocument
    {
        public DocumentGenerateType GenerateType { get; set; }
        public DocumentType DocumentType { get; set; }
        public int DocumentTypeId { get; set; }
        public int ReservationId { get; set; }
        public string DocumentIdentifier { get; set; }
        public ReserveringStatus ReservationStatus { get; set; }
    }
}
