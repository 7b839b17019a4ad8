namespace Garrofen.Gateways.Interfaces.StorageBlob
{
    public enum StorageBlobGatewayType
    {
        /// <summary>
        /// Value 0 is the default, so an unset type reads as Invalid.
        /// </summary>
        Invalid = 0,
        /// <summary>
        /// Value 0 is Invalid.
        /// </summary>
        Reports = 1,
        Reservations = 2,
        Documents = 3,
        Emails = 4,
        Angular = 5,
        Bookkeeping = 6,
        Content = 7,
        /// <summary>
        /// Other name of Documents, as 032's DocumentHelper writes it for the previews it stores.
        /// </summary>
        DocumentsPreview = Documents,
        /// <summary>
        /// Other name of Documents, as 032's GenerateAndSendEmailRequestHandler writes it for the documents it attaches.
        /// </summary>
        GeneratedDocuments = Documents,
        /// <summary>
        /// Attachments of reservations that guests add through My reservation (and hosting).
        /// </summary>
        AttachmentsMyReservationsAndHosting = 8
    }
}
