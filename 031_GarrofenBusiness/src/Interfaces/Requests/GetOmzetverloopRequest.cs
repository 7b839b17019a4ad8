/*
 * Gathers a Start date, DateType, Weeknummer, four flags, group ids and an optional Peildatum for
 * one OmzetVerloop result.
 */
using System;
using System.Collections.Generic;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetOmzetverloopRequest : IRespondWith<OmzetVerloop>
    {
        public DateTime Start { get; set; }
        public DateType DateType { get; set; }
        public int Weeknummer { get; set; }
        public bool ShowOptions { get; set; }
        public bool ExclBtw { get; set; }
        public bool ShowConfirmations { get; set; }
        public List<int> Groups { get; set; }
        public bool GuestNights { get; set; }
        /// <summary>
        /// Peildatum is nullable, while Start falls back to DateTime.MinValue and Groups stays null
        /// when unset.
        /// </summary>
        public DateTime? Peildatum { get; set; }
    }
}
