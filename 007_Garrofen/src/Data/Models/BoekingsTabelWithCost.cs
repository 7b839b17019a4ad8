/*
 * A Boekingstabel row carrying Costs and a TotalCostPrice. NotMapped on the class keeps Entity
 * Framework from treating it as a stored subtype, so instances exist only in memory or in
 * serialized output.
 */
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations.Schema;
using System.Runtime.Serialization;

namespace Garrofen.Data.Models
{
    [NotMapped]
    public class BoekingsTabelWithCost : Boekingstabel
    {
        [NotMapped]
        public List<Cost> Costs;

        public BoekingsTabelWithCost()
        {
            // TotalCostPrice starts at 0 and nothing in this class computes it from Costs, so code
            // that fills Costs must also set the total.
            Costs = new List<Cost>();

            // standaard
            this.TotalCostPrice = 0;
        }

        [NotMapped]
        public decimal TotalCostPrice { get; set; }

        [NotMapped]
        [DataMember]
        public string ParkApiKey { get; set; }
        [NotMapped]
        public string ParkLogo { get; set; }
        [NotMapped]
        public string ParkLogoWebp { get; set; }

    }






}
