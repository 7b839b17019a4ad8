/*
 * Report request bounded by FromdId to UntilId and From to Until, answered with a list of
 * ReserveringPlaceholder rows.
 */
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetReserveringenMetAlleenAanbetalingRequest : IRespondWith<List<ReserveringPlaceholder>>
    {
        public int FromdId { get; set; }
        public int UntilId { get; set; }
        public DateTime From { get; set; }
        public DateTime Until { get; set; }

    }
}
