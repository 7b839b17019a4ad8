/*
 * Tracks one produced document: its date, display and file names, preview flag, business type and
 * id, identifier, status and message, and a nullable deletion time required by IIsDeleted.
 */
using System;

namespace Garrofen.Data.Models
{
    public class GeneratedDocument : Interfaces.IBusinessEntity, Interfaces.IIsDeleted
    {
        public DateTime? IsDeleted { get; set; }
        public int ID { get; set; }
        public DateTime Date { get; set; }
        public string DisplayName { get; set; }
        public string FileName { get; set; }
        public bool IsPreview { get; set; }
        public BusinessType BusinessType { get; set; }
        public int BusinessId { get; set; }
        public string DocumentIdentifier { get; set; }
        public GeneratedDocumentStatus Status { get; set; }
        public string Message { get; set; }
    }
}
