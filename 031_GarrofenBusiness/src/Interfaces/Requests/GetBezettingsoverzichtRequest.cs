/*
 * Asks for one Bezettingsoverzicht over From–Until, filtered by group ids, KlantType values and an
 * AlsoOptions flag.
 */
using System;
using System.Collections.Generic;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetBezettingsoverzichtRequest : IRespondWith<Bezettingsoverzicht>
    {
        public DateTime From { get; set; }
        public DateTime Until { get; set; }
        /// <summary>
        /// Groups and KlantType both start as null lists.
        /// </summary>
        public List<int> Groups { get; set; }
        public bool AlsoOptions { get; set; }
        public List<KlantType> KlantType { get; set; }
    }
}
