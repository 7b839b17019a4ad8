/*
 * Holds one guest card's room, optional door list, stay period and guest name for request
 * formatting.
 */
using System;

namespace Hotek
{
    public class HotekCard
    {
        public string RoomNumber { get; set; }
        public string RoomDoors { get; set; }
        public DateTime CheckInTime { get; set; }
        public DateTime CheckOutTime { get; set; }
        public string GuestName { get; set; }
    }
}
