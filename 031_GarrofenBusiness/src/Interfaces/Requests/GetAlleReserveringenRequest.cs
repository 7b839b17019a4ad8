/*
 * Combines three date ranges, From/Until, DepartureFrom/DepartureUntil and BookFrom/BookUntil,
 * with OnlyOptionalCosts, WithDeleted and an optional AangepastVanaf for a
 * List<ReserveringPlaceholder> request.
 */
using System;
using System.Collections.Generic;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetAlleReserveringenRequest : IRespondWith<List<ReserveringPlaceholder>>
    {
        public DateTime From { get; set; }
        public DateTime Until { get; set; }
        public DateTime DepartureFrom { get; set; }
        public DateTime DepartureUntil { get; set; }
        public DateTime BookFrom { get; set; }
        public DateTime BookUntil { get; set; }
        public bool OnlyOptionalCosts { get; set; }
        public bool WithDeleted { get; set; }
        /// <summary>
        /// Only AangepastVanaf is nullable; the six range bounds fall back to DateTime.MinValue
        /// when unset.
        /// </summary>
        public DateTime? AangepastVanaf { get; set; }
    }
}
