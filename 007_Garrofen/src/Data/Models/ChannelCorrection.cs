/*
 * Entity row that records an integer availability correction on a Channel for one channel
 * accommodation code at a given moment.
 */
using System;
using Garrofen.Data.Interfaces;

namespace Garrofen.Data.Models
{
    public class ChannelCorrection : IBusinessEntity
    {
        public int ID { get; set; }
        public Channel Channel { get; set; }
        public DateTime DateTime { get; set; }
        public int AvailabilityCorrection { get; set; }
        public string ChannelAccommodationCode { get; set; }
    }
}
