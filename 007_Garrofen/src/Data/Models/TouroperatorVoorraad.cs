using System;

namespace Garrofen.Data.Models
{
    /// <summary>
    /// Allotment of a tour operator: Voorraad units for Vanaf-Tot.
    /// </summary>
    public class TouroperatorVoorraad
    {
        public int ID { get; set; }
        public int TouroperatorID { get; set; }
        public DateTime Vanaf { get; set; }
        public DateTime Tot { get; set; }
        public int Voorraad { get; set; }
        public string ChannelManagerCode { get; set; }
        public virtual Touroperator Touroperator { get; set; }
    }
}
