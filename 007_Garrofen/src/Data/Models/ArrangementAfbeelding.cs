/*
 * An image of a package, with a name and description. The image bytes and the package navigation
 * are both excluded from serialization, leaving the ids and the texts.
 */
using Garrofen.Data.Interfaces;
using System.Runtime.Serialization;

namespace Garrofen.Data.Models
{
    public class ArrangementAfbeelding : IBusinessEntity
    {
        public int ID { get; set; }

        public int Arrangement { get; set; }

        [IgnoreDataMember]
        public byte[] Afbeelding { get; set; }

        public string Naam { get; set; }

        public string Beschrijving { get; set; }

        [IgnoreDataMember]
        public virtual Arrangement Arrangement1 { get; set; }
    }
}
