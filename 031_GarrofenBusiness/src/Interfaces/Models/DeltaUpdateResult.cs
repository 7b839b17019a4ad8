/*
 * Holds the availability rows and booking-table price rows produced by a delta update.
 */
using Garrofen.Data.Models;
using Garrofen.Dto;
using System.Collections.Generic;


namespace Garrofen.Business.Interfaces.Models
{
    public class DeltaUpdateResult
    {
        /// <summary>
        /// Both lists start empty, so a result with nothing to report still exposes lists instead
        /// of null.
        /// </summary>
        public DeltaUpdateResult()
        {
            Availability = new List<Availability>();
            Prices = new List<BoekingsTabelWithCost>();
        }
        public List<Availability> Availability { get; set; }
        public List<BoekingsTabelWithCost> Prices { get; set; }
    }
}
