/*
 * Combines a Peildatum range, PeildatumVanaf to PeildatumTotenMet, with a From–Until range and two
 * flags, for a List<Pickup> result.
 */
using System;
using System.Collections.Generic;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetPickupReportRequest : IRespondWith<List<Pickup>>
    {
        public DateTime PeildatumVanaf { get; set; }
        public DateTime PeildatumTotenMet { get; set; }
        public DateTime From { get; set; }
        public DateTime Until { get; set; }
        /// <summary>
        /// OnlyPickup and WithCancellation default to false.
        /// </summary>
        public bool OnlyPickup { get; set; }
        public bool WithCancellation { get; set; }
    }
}
