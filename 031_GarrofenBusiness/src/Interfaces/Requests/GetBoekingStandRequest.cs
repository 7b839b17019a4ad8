/*
 * Configures a List<Boekingsstand> request by Year, display flags, group and accommodation
 * filters, an optional Peildatum and a DateType.
 */
using System;
using System.Collections.Generic;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetBoekingStandRequest : IRespondWith<List<Boekingsstand>>
    {
        public GetBoekingStandRequest()
        {
            // The list starts with Klant and Eigenaar, so both stored customer types are counted
            // unless a caller changes it.
            this.KlantType = new List<KlantType>();
            // The enum is fully qualified because inside this class the bare name KlantType means
            // the property, not the type.
            this.KlantType.Add(Garrofen.Data.Models.KlantType.Klant);
            this.KlantType.Add(Garrofen.Data.Models.KlantType.Eigenaar);
        }

        public int Year { get; set; }
        public bool AlsoShowHidden { get; set; }
        public bool ShowOptions { get; set; }
        public bool ShowConfirmations { get; set; }
        public bool GuestNights { get; set; }
        public List<int> Groups { get; set; }
        /// <summary>
        /// Assigning a new list drops the two default entries, while Add on the existing one keeps
        /// them, so adding a third type yields three entries.
        /// </summary>
        public List<KlantType> KlantType { get; set; }
        public int[] FilterAccommodations { get; set; }
        public DateTime? Peildatum { get; set; }
        public DateType DateType { get; set; }
    }
}
