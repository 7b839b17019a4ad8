/*
 * Report request over DatumVan to DatumTot, answered with SchoonmaaklijstHotelPlaceholder rows,
 * using an int SchoonmaaklijstInterval and four boolean switches.
 */
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;


namespace Garrofen.Business.Interfaces.Requests
{
    public class SchoonmaaklijstHotelPlaceholderRequest : IRespondWith<List<SchoonmaaklijstHotelPlaceholder>>
    {
        public int SchoonmaaklijstInterval { get; set; }
        public bool IncludeStays { get; set; }
        public bool OpVertrek { get; set; }
        public bool OpAankomst { get; set; }
        public DateTime DatumVan { get; set; }
        public DateTime DatumTot { get; set; }
        /// <summary>
        /// Not initialized here, so it is null unless the caller sets it.
        /// </summary>
        public List<string> KostenGroepen { get; set; }
        public bool MetBlokkeringen { get; set; }
    }
}
