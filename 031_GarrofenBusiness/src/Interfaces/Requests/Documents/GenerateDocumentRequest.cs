/*
 * Request to generate a document for a reservation; it implements IRequest, not IRespondWith, so
 * its interface declares no reply type.
 */
using Garrofen.Business.Interfaces.Models;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;


namespace Garrofen.Business.Interfaces.Requests.Documents
{
    public class GenerateDocumentRequest : IRequest
    {
        /// <summary>
        /// Nullable here, unlike the plain int DocumentTypeId in RequestDocument.
        /// </summary>
        public int? DocumentTypeID { get; set; }
        public DocumentGenerateType GenerateType { get; set; }
        public DocumentType DocumentType { get; set; }
        public int ReservationID { get; set; }
        public string DocumentIdentifier { get; set; }
        public ReserveringStatus ReservationStatus { get; set; }
        public string SendByUsername { get; set; }
    }
}
