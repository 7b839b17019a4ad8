using System;
using System.Collections.Generic;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetAankomstKostenRequest : IRespondWith<List<ReserveringPlaceholder>>
    {
        public DateTime From { get; set; }
        public DateTime Until { get; set; }
        /// <summary>
        /// The extra costs are given as a single string, not as an id.
        /// </summary>
        public string ExtraKosten { get; set; }
    }
}
