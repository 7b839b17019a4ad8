/*
 * Names one AccommodationId, a From–Until range and an IsFullSync flag under IRequest, with no
 * result type argument.
 */
using System;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class UpdateBookingPriceTableRequest : IRequest
    {
        public DateTime From { get; set; }
        public DateTime Until { get; set; }
        public int AccommodationId { get; set; }
        public bool IsFullSync { get; set; }
    }
}
