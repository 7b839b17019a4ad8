/*
 * Pickup report data: one Pickup covers a From–Until period for a group and holds PickupDay
 * figures for each day, such as rented nights, occupancy, revenue, cancellations, target, ADR and
 * REVPAR, with pickup variants next to the base values.
 */
using System;
using System.Collections.Generic;

namespace Garrofen.Business.Interfaces.Models.Reports
{
    public class Pickup
    {
        public DateTime From { get; set; }
        public DateTime Until { get; set; }
        public int AantalObjecten { get; set; }

        public List<PickupDay> Pickups { get; set; }

        public string GroepNaam { get; set; }
        public int GroupID { get; set; }
        public Pickup()
        {
            // Pickups starts empty, so days can be appended without a null check.
            Pickups = new List<PickupDay>();
        }
    }

    /// <summary>
    /// Each day is identified by separate Year, Month and Day integers rather than by a DateTime.
    /// </summary>
    public class PickupDay
    {
        public int Month { get; set; }
        public int Day { get; set; }
        public int RentNights { get; set; }
        public int RentNightsPickup { get; set; }
        public decimal Occupation { get; set; }
        public decimal Revenue { get; set; }
        public decimal CanceledOriginal { get; set; }
        public decimal CanceledAmount { get; set; }
        public decimal CanceledOriginalPickup { get; set; }
        public decimal CanceledAmountPickup { get; set; }
        public decimal Target { get; set; }
        public decimal RevenuePickup { get; set; }
        public decimal ADR { get; set; }
        public decimal REVPAR { get; set; }
        public int Year { get; set; }
    }
}
