/*
 * Report request over From to Until with two boolean switches, answered with
 * ReserveringPlaceholder rows; AangepastVanaf is nullable and may be left unset.
 */
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;


namespace Garrofen.Business.Interfaces.Requests
{
    public class GetVertrekkendeKlantenRequest : IRespondWith<List<ReserveringPlaceholder>>
    {
        public DateTime From { get; set; }
        public DateTime Until { get; set; }
        public bool InclusiefReserveringen { get; set; }
        public bool OnlyOptionalCosts { get; set; }
        public DateTime? AangepastVanaf { get; set; }
    }
}
