/*
 * Stores an image attached to an accommodation. The raw bytes in Afbeelding are kept out of
 * serialization, while the name, description and OrderNumber travel with the image. AccountName,
 * NewImageFromStorageUrl and OriginalId have no column, and only AccountName is also withheld from
 * serialization, so the other two are carried along but must be set by code.
 */
using Garrofen.Data.Interfaces;
using System.ComponentModel.DataAnnotations.Schema;
using System.Runtime.Serialization;

namespace Garrofen.Data.Models
{
    public class AccommodatieAfbeelding : IBusinessEntity
    {
        public int ID { get; set; }
        public int Accommodatie { get; set; }
        [IgnoreDataMember]
        public byte[] Afbeelding { get; set; }

        public string Naam { get; set; }
        public string Beschrijving { get; set; }
        public int OrderNumber { get; set; }

        [IgnoreDataMember]
        [NotMapped]
        public string AccountName { get; set; }

        [NotMapped]
        public string NewImageFromStorageUrl { get; set; }

        [NotMapped]
        public int OriginalId { get; set; }

        [IgnoreDataMember]
        public virtual Accommodatie Accommodatie1 { get; set; }

        public AccommodatieAfbeelding()
        {
        }

    }
}
