using System;

namespace Garrofen.Data.Models
{
    /// <summary>
    /// A queued availability/price update of one accommodation for the period From-Until, to be
    /// sent to a channel; RetryCount and Success track the sending.
    /// </summary>
    public class UpdateChannels
    {
        public int ID { get; set; }
        public int AccommodationId { get; set; }
        public Channel Channel { get; set; }
        public DateTime From { get; set; }
        public DateTime Until { get; set; }
        public int RetryCount { get; set; }
        public string Message { get; set; }
        public string Response { get; set; }
        public DateTime? SendOn { get; set; }
        public UpdateType UpdateType { get; set; }
        public int UpdateID { get; set; }
        public bool Success { get; set; }
        public DateTime? CreatedOn { get; set; }
    }
}
