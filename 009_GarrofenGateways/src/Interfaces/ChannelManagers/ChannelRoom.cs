/*
 * One booked room within a ChannelReservation, with its own stay dates, room and rate-plan codes,
 * totals, guest count, services, requests, per-date rates and cancellation penalties.
 */
using System;
using System.Collections.Generic;

namespace Garrofen.Gateways.Interfaces.ChannelManagers
{
    public class ChannelRoom
    {
        public ChannelRoom()
        {
            // Rates starts as an empty list, so callers can Add to it without a null check; every
            // other collection here starts out null.
            Rates = new List<ChannelRate>();
        }

        public DateTime Start { get; set; }
        public DateTime End { get; set; }
        public string RoomCode { get; set; }
        public string RoomDescription { get; set; }
        public string RatePlanCode { get; set; }
        public decimal Total { get; set; }
        public decimal CommissionTotal { get; set; }
        public int GuestCount { get; set; }
        public string Comment { get; set; }
        public IEnumerable<string> GuestIdentifiers { get; set; }
        public IEnumerable<ChannelService> Services { get; set; }
        public IEnumerable<string> SpecialRequests { get; set; }
        public List<ChannelRate> Rates { get; set; }
        public IEnumerable<ChannelCancellationPenalties> CancellationPenalties { get; set; }
        public ChannelPromotion Promotion { get; set; }
    }
}
