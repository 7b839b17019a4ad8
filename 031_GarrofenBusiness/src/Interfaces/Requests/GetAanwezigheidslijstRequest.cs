/*
 * Takes a single Date instead of a range, plus three flags and an optional AangepastVanaf, with
 * List<ReserveringPlaceholder> as result type.
 */
using System;
using System.Collections.Generic;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetAanwezigheidslijstRequest : IRespondWith<List<ReserveringPlaceholder>>
    {
        public DateTime Date { get; set; }
        public bool InclusiefReserveringen { get; set; }
        /// <summary>
        /// All three flags default to false.
        /// </summary>
        public bool AlleenIngecheckt { get; set; }
        public bool OnlyOptionalCosts { get; set; }
        public DateTime? AangepastVanaf { get; set; }
    }
}
