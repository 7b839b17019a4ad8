/*
 * Takes one Date and two flags, InclusiefReserveringen and VerbergBlokkeringen, for a single
 * SchoonmaaklijstAccommodaties result.
 */
using System;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetSchoonmaaklijstAccommodatiesRequest : IRespondWith<SchoonmaaklijstAccommodaties>
    {
        public DateTime Date { get; set; }
        public bool InclusiefReserveringen { get; set; }
        public bool VerbergBlokkeringen { get; set; }
    }
}
