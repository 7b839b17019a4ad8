using System;
using Garrofen.Data.Interfaces;

namespace Garrofen.Data.Models
{
    /// <summary>
    /// Attachment stored as raw bytes, linked to any business object through the type and id pair.
    /// </summary>
    public class Bijlage : IBusinessEntity
    {
        public int ID { get; set; }
        public BusinessType BusinessType { get; set; }
        public int BusinessId { get; set; }
        public string Naam { get; set; }
        public System.DateTime? Datum { get; set; }
        public byte[] Bestand { get; set; }
        /// <summary>
        /// Where the content lives in blob storage (AttachmentStorageRecord.GetStreamValue) once it is no longer held in Bestand.
        /// </summary>
        public string Stream { get; set; }
    }
}
