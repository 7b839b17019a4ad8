/*
 * A price item for in-memory use only; NotMapped on the class and on each property keeps it out of
 * the Entity Framework model.
 */
using System.ComponentModel.DataAnnotations.Schema;

namespace Garrofen.Data.Models
{
    [NotMapped]
    public class Cost
    {
        [NotMapped]
        public int CostId { get; set; }
        [NotMapped]
        public decimal Price { get; set; }
        [NotMapped]
        public bool IsRent { get; set; }
        [NotMapped]
        public bool IsArrangement { get; set; }
    }
}
