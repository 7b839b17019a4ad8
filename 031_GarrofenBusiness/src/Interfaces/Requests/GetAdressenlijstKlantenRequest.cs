/*
 * Selects a List<KlantPlaceholder> by Klanttype and a range from VanafKlantnummer to
 * TotKlantnummer.
 */
using System.Collections.Generic;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetAdressenlijstKlantenRequest : IRespondWith<List<KlantPlaceholder>>
    {
        public KlantType Klanttype { get; set; }
        /// <summary>
        /// Both bounds default to 0, so an unset range runs from 0 to 0.
        /// </summary>
        public int VanafKlantnummer { get; set; }
        public int TotKlantnummer { get; set; }
    }
}
