/*
 * Message with no response type, carrying a From-Until span. The sole constructor requires both
 * dates and stores them unchanged.
 */
using System;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class SendMaxStaysToWebhotelierRequest : IRequest
    {
        public SendMaxStaysToWebhotelierRequest(DateTime from, DateTime until)
        {
            From = from;
            Until = until;
        }

        public DateTime From { get; set; }
        public DateTime Until { get; set; }
    }
}
