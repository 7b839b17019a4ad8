/*
 * Describes a named layout with a row timestamp, change and deletion times, a type number and
 * per-language ReserveringLayoutTaal children.
 */
using System;
using System.Collections.Generic;
using Garrofen.Data.Interfaces;

namespace Garrofen.Data.Models
{
    public class ReserveringLayout : IBusinessEntity, IDatumtijdLaatstGewijzigd, IIsDeleted
    {
        /// <summary>
        /// Starts the child list empty so a new layout can take children without a null check.
        /// </summary>
        public ReserveringLayout()
        {
            ReserveringLayoutTaals = new List<ReserveringLayoutTaal>();
        }
        public int ID { get; set; }

        public byte[] TimeStamp { get; set; }

        public DateTime? DatumtijdLaatstGewijzigd { get; set; }

        public DateTime? IsDeleted { get; set; }

        public string Naam { get; set; }

        public bool NoAttachment { get; set; }

        public int LayoutType { get; set; }

        public string CancellationReasons { get; set; }



        public virtual ICollection<ReserveringLayoutTaal> ReserveringLayoutTaals { get; set; }

        /// <summary>
        /// For Naam "A" and ID 5 this returns "A (5)"; a null Naam gives " (5)".
        /// </summary>
        public override string ToString()
        {
            return $"{Naam} ({ID})";
        }
    }
}
