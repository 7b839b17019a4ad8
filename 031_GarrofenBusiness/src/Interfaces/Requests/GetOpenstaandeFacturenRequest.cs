/*
 * Filters a List<ReserveringPlaceholder> by an id span from FromdId to UntilId and by From–Until
 * dates.
 */
using System;
using System.Collections.Generic;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetOpenstaandeFacturenRequest : IRespondWith<List<ReserveringPlaceholder>>
    {
        /// <summary>
        /// Both id bounds start at 0 unless assigned.
        /// </summary>
        public int FromdId { get; set; }
        public int UntilId { get; set; }
        public DateTime From { get; set; }
        public DateTime Until { get; set; }
    }
}
