/*
 * Entity row pairing an owner ID with a connected owner ID and a read-only access flag; Klant
 * exposes these rows through its ConnectedOwners collection.
 */
using Garrofen.Data.Interfaces;
using System.ComponentModel.DataAnnotations.Schema;
using System.Runtime.Serialization;

namespace Garrofen.Data.Models
{
    public class ConnectedOwner : IBusinessEntity
    {
        public ConnectedOwner()
        {
           
        }

        public int ID { get; set; }
        public int OwnerID { get; set; }
        public int ConnectedOwnerId { get; set; }
        public bool IsReadonlyAccess { get; set; }

        /// <summary>
        /// Not mapped to storage, so it stays null unless code assigns it.
        /// </summary>
        [NotMapped]
        public virtual ConnectedOwnerItem ConnectedOwnerItem { get; set; }
        [IgnoreDataMember]
        public virtual Klant Owner { get; set; }
    }
}
