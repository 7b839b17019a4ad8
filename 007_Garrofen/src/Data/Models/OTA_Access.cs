/*
 * Stores a park's login name and API key for OTA access, plus the send and confirmation times of
 * reservations.
 */
using System;
using Garrofen.Data.Interfaces;

namespace Garrofen.Data.Models
{
    public class OTA_Access : IBusinessEntity
    {
        public int ID { get; set; }
        public int ParkID { get; set; }
        public string LoginName { get; set; }
        public string LoginAPIKey { get; set; }
    }

    /// <summary>
    /// Tied to its access only through the integer OTA_AccessID, with no navigation property, and
    /// ConfirmedDate stays null until set.
    /// </summary>
    public class OTA_Access_ResStatus : IBusinessEntity
    {
        public int ID { get; set; }
        public int OTA_AccessID { get; set; }
        public int ReservationID { get; set; }
        public DateTime SendAt { get; set; }
        public DateTime? ConfirmedDate { get; set; }
    }
}
