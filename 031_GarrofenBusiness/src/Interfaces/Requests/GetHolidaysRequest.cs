/*
 * Carries a Start to End range and declares Vakantie items as its reply type.
 */
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetHolidaysRequest : IRespondWith<IEnumerable<Vakantie>>
    {
        public DateTime Start { get; set; }
        public DateTime End { get; set; }
    }
}
