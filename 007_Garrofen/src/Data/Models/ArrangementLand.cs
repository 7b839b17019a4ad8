/*
 * Entity row that holds two description texts for one Arrangement in one Taal. The integer keys
 * Arrangement and Taal are paired with the Arrangement1 and Taal1 navigations.
 */
using Garrofen.Data.Interfaces;

namespace Garrofen.Data.Models
{
    public class ArrangementLand : IBusinessEntity
    {
        public int ID { get; set; }
        public int Arrangement { get; set; }
        public int Taal { get; set; }
        public string Omschrijving { get; set; }
        public string OnlineOmschrijving { get; set; }
    
        public virtual Arrangement Arrangement1 { get; set; }
        public virtual Taal Taal1 { get; set; }
    }
}
