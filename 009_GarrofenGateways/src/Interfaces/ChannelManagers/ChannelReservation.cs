/*
 * A reservation in a form common to all channels, produced by the reservation gateways from each
 * channel's XML. It carries ids, status, dates and money, plus the customer and guests, and
 * per-room detail in ChannelRoom with its own services and an optional tokenized card.
 */
using System;
using System.Collections.Generic;

namespace Garrofen.Gateways.Interfaces.ChannelManagers
{
    public class ChannelReservation
    {
        public ChannelType ChannelType { get; set; }
        public string Source { get; set; }
        public string HotelCode { get; set; }
        public string Id { get; set; }
        public string PartnerId { get; set; }
        /// <summary>
        /// Channel aliases such as New or Cancel share the values of Confirmed and Cancelled.
        /// </summary>
        public ChannelReservationStatus Status { get; set; }
        public DateTime ReceivedAt { get; set; }
        public DateTime CreationDate { get; set; }
        public DateTime? LastModified { get; set; }
        /// <summary>
        /// Nullable here, unlike ChannelRoom's stay dates, so the reservation-level stay may be
        /// missing.
        /// </summary>
        public DateTime? Start { get; set; }
        public DateTime? End { get; set; }
        public string Comment { get; set; }
        public string Currency { get; set; }
        public decimal Total { get; set; }
        public decimal CommissionTotal { get; set; }
        public ChannelPerson Customer { get; set; }
        public IEnumerable<ChannelPerson> Guests { get; set; }
        public IEnumerable<ChannelChild> Children { get; set; }
        public IEnumerable<ChannelRoom> Rooms { get; set; }
        public IEnumerable<ChannelService> Services { get; set; }
        public TokenizedCreditCard TokenizedCreditCard { get; set; }
        public string UniqueID { get; set; }
        public string RequestId { get; set; }
        /// <summary>
        /// The raw channel XML, kept next to the mapped fields.
        /// </summary>
        public string OriginalXml { get; set; }
        public int? Pets { get; set; }
    }
}
