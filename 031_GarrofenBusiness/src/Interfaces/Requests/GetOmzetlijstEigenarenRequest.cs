/*
 * Selects List<EigenarenOmzet> for From–Until using three bool switches and an optional
 * Accommodatie id.
 */
using System;
using System.Collections.Generic;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetOmzetlijstEigenarenRequest : IRespondWith<List<EigenarenOmzet>>
    {
        public DateTime From { get; set; }
        public DateTime Until { get; set; }
        public bool Reserveringen { get; set; }
        public bool Bevestigingen { get; set; }
        public bool Facturen { get; set; }
        /// <summary>
        /// Accommodatie is nullable, so null stays distinct from an id of 0.
        /// </summary>
        public int? Accommodatie { get; set; }
    }
}
