/*
 * Collects filter values for a request whose result type is List<BetalingenPerDagPlaceholder>: a
 * DateTime range, a reservation id range, the wijze array and three flags.
 */
using System;
using System.Collections.Generic;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{

    public class BetalingenPerDagReportPlaceholderRequest : IRespondWith<List<BetalingenPerDagPlaceholder>>
    {
        public DateTime From { get; set; }
        public DateTime Until { get; set; }
        public int FromReservationId { get; set; }
        public int UntilReservationId { get; set; }
        /// <summary>
        /// Arrays default to null, so an unset wijze is null rather than empty.
        /// </summary>
        public int[] wijze { get; set; }
        public bool OokImports { get; set; }
        public bool alleenTeExporteren { get; set; }
        public bool BooqBetalingen { get; set; }
    }
}
