using System;

namespace Garrofen.Data.Models
{
    /// <summary>
    /// Price agreement of a tour operator for Vanaf-Tot: a percentage or a fixed amount (the other
    /// one is empty).
    /// </summary>
    public class TouroperatorPrijs
    {
        public int ID { get; set; }
        public int TouroperatorID { get; set; }
        public DateTime Vanaf { get; set; }
        public DateTime Tot { get; set; }
        public decimal? Percentage { get; set; }
        public decimal? Bedrag { get; set; }
        public string ChannelManagerCode { get; set; }
        public virtual Touroperator Touroperator { get; set; }
    }
}
