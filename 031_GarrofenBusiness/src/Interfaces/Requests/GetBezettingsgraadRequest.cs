/*
 * Gathers a From–Until range, FromText, two flags and the Uitgezonderdeklanten id list for a
 * single BezettingsgraadTotaal result.
 */
using System;
using System.Collections.Generic;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetBezettingsgraadRequest : IRespondWith<BezettingsgraadTotaal>
    {
        public DateTime From { get; set; }
        public DateTime Until { get; set; }
        public bool InclusiefReserveringen { get; set; }
        /// <summary>
        /// No initializer creates this list, so it is null until a caller sets it.
        /// </summary>
        public List<int> Uitgezonderdeklanten { get; set; }
        public string FromText { get; set; }
        public bool IsTalrora { get; set; }
    }
}
