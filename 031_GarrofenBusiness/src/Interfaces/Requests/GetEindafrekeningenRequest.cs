/*
 * Holds only a From–Until range for a List<ReserveringPlaceholder> request; both ends default to
 * DateTime.MinValue.
 */
using System;
using System.Collections.Generic;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetEindafrekeningenRequest : IRespondWith<List<ReserveringPlaceholder>>
    {
        public DateTime From { get; set; }
        public DateTime Until { get; set; }
    }
}
