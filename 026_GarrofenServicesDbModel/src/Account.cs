/*
 * Maps the Account table: one named account that owns many products and many user identities; both
 * links are required and configured in GarrofenServicesContext.
 */
using Garrofen.Data.Interfaces;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;

namespace Garrofen.Services.DbModel
{
    [Table("Account")]
    public partial class Account : IBusinessEntity
    {
        public Account()
        {
            // Both collections start empty, so a new account can have items added before it is
            // saved, without a null check.
            Product = new HashSet<Product>();
            UserIdentity = new HashSet<UserIdentity>();
        }

        public int ID { get; set; }

        [Required]
        [StringLength(255)]
        public string Name { get; set; }

        public virtual ICollection<Product> Product { get; set; }

        public virtual ICollection<UserIdentity> UserIdentity { get; set; }
    }
}
