/*
 * Report request over From to Until with three boolean switches; unlike the list-based report
 * requests it answers with a single WisselLijst.
 */
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Messaging.Interfaces;
using System;


namespace Garrofen.Business.Interfaces.Requests
{
    public class GetWisselLijstRequest : IRespondWith<WisselLijst>
    {
        public DateTime From { get; set; }
        public DateTime Until { get; set; }
        public bool InclusiefReserveringen { get; set; }
        public bool VanTot { get; set; }
        public bool AlleAccommodaties { get; set; }
    }
}
