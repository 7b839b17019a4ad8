/*
 * Queue message for generating a document for one reservation. It extends StorageQueueMessage so
 * it can travel over the storage queue, and it names the document by optional type id, type and
 * identifier, along with the reservation's status.
 */
namespace Garrofen.Business.Interfaces.DocumentsGenerateCommand
{
    using Garrofen.Data.Models;
    using Garrofen.Gateways.Interfaces.StorageQueue;
    using Garrofen.Business.Interfaces.Models;

    public class DocumentGenerateQueueMessage : StorageQueueMessage
    {
        public int? DocumentTypeID { get; set; }
        public DocumentGenerateType GenerateType { get; set; }
        public DocumentType DocumentType { get; set; }
        public int ReservationID { get; set; }
        public string DocumentIdentifier { get; set; }
        public ReserveringStatus ReservationStatus { get; set; }
    }
}
