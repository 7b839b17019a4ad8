/*
 * Holds three DateTime ranges (From/Until, ArrivalFrom/ArrivalUntil,
 * DepartureFrom/DepartureUntil), a reservation id range, the wijze array and three flags for a
 * request typed to List<BetalingenReportPlaceholder>.
 */
using System;
using System.Collections.Generic;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class BetalingenReportPlaceholderRequest : IRespondWith<List<BetalingenReportPlaceholder>>
    {
        public DateTime From { get; set; }
        public DateTime Until { get; set; }
        /// <summary>
        /// Nothing assigns these DateTime properties by default, so any range left unset stays at
        /// DateTime.MinValue.
        /// </summary>
        public DateTime ArrivalFrom { get; set; }
        public DateTime ArrivalUntil { get; set; }
        public DateTime DepartureFrom { get; set; }
        public DateTime DepartureUntil { get ; set ; }
        public int FromReservationId { get; set; }
        public int UntilReservationId { get; set; }
        public int[] wijze { get; set; }
        public bool OokImports { get; set; }
        public bool alleenTeExporteren { get; set; }
        public bool BooqBetalingen { get; set; }
    }
}
