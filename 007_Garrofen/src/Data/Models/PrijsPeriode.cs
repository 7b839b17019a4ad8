/*
 * Holds one Vanaf to Tot date range belonging to a Prijs by PrijsID.
 */
using Garrofen.Data.Interfaces;
using System;

namespace Garrofen.Data.Models
{
    public class PrijsPeriode : IBusinessEntity
    {
        /// <summary>
        /// Defaults keep the time of day: built at 14:30, it spans today 14:30 to tomorrow 14:30.
        /// </summary>
        public PrijsPeriode()
        {
            Vanaf = DateTime.Now;
            Tot = DateTime.Now.AddDays(1);
        }
        public int ID { get; set; }
        public int PrijsID { get; set; }
        public DateTime Vanaf { get; set; }
        public DateTime Tot { get; set; }
        public virtual Prijs Prijs { get; set; }
    }
}
