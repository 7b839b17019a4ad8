/*
 * Message with no response type, carrying a From-Until span. No parameterless constructor exists,
 * so each instance is built with both dates, copied as given.
 */
using Garrofen.Events;
using Garrofen.Messaging.Interfaces;
using System;

namespace Garrofen.Business.Requests
{
    public class SendMaxStaysToSmartHotelRequest : IRequest
    {
        public SendMaxStaysToSmartHotelRequest(DateTime from, DateTime until)
        {
            From = from;
            Until = until;
        }

        public DateTime From { get; set; }
        public DateTime Until { get; set; }
    }
}
