/*
 * Filters a List<ReserveringPlaceholder> for From–Until by a nullable ExtraKosten id, an
 * ExtraKostenGroup string and a FromCashRegister flag.
 */
using System;
using System.Collections.Generic;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetReserveringenFacturenGefactureerdeKostenRequest : IRespondWith<List<ReserveringPlaceholder>>
    {
        public DateTime From { get; set; }
        public DateTime Until { get; set; }
        /// <summary>
        /// Leaving ExtraKosten null keeps it distinct from 0.
        /// </summary>
        public int? ExtraKosten { get; set; }
        public string ExtraKostenGroup { get; set; }
        public bool FromCashRegister { get; set; }
    }
}
