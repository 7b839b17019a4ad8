/*
 * Records one reservation received from a channel: the channel and partner ids, the internal
 * reservation number, status, receive and creation times, optional stay dates, and the payload
 * both as a serialized object and as raw XML.
 */
using System;
using Garrofen.Data.Interfaces;

namespace Garrofen.Data.Models
{
    public class ChannelReservationLog : IBusinessEntity
    {
        public int ID { get; set; }

        public int ChannelType { get; set; }

        public string Source { get; set; }

        public string ChannelReservationId { get; set; }

        public string PartnerReservationId { get; set; }

        public int InternalReservationId { get; set; }

        public int Status { get; set; }

        public DateTime ReceivedAt { get; set; }

        public DateTime CreationDate { get; set; }

        /// <summary>
        /// Start and End are nullable, so a log row can exist without stay dates.
        /// </summary>
        public DateTime? Start { get; set; }

        public DateTime? End { get; set; }

        public string SerializedChannelReservation { get; set; }
        public string OriginalXml { get; set; }

        public virtual Reservering Reservering { get; set; }
    }
}
