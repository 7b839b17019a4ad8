/*
 * Filters a List<ReserveringPlaceholder> request by a From–Until range, two flags and an optional
 * AangepastVanaf value.
 */
using System;
using System.Collections.Generic;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetAankomendeKlantenRequest : IRespondWith<List<ReserveringPlaceholder>>
    {
        public DateTime From { get; set; }
        public DateTime Until { get; set; }
        public bool InclusiefReserveringen { get; set; }
        public bool OnlyOptionalCosts { get; set; }
        /// <summary>
        /// AangepastVanaf is nullable, so leaving it unset keeps it null rather than
        /// DateTime.MinValue.
        /// </summary>
        public DateTime? AangepastVanaf { get; set; }
    }
}
