/*
 * Describes a booking by Name, Accommodation, TimeStamp and Departure; the declared result type is
 * a string.
 */
using System;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class CreateBookingRequest : IRespondWith<string>
    {
        public string Name { get; set; }
        public DateTime TimeStamp { get; set; }
        public DateTime Departure { get; set; }
        public string Accommodation { get; set; }
    }
}
