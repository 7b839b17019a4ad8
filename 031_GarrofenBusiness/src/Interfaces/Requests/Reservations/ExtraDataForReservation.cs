/*
 * Lookup data returned for reservations: customers, accommodations, extra costs, payment methods,
 * actions, rate plans, arrangements, countries, languages and tour operators, plus related
 * reservations, each as a sequence.
 */
using Garrofen.Data.Models;
using Garrofen.OTA.Classes.Definitions;
using Rateplan = Garrofen.Data.Models.Rateplan;
using Arrangement = Garrofen.Data.Models.Arrangement;
using System;
using System.Collections.Generic;


namespace Garrofen.Business.Interfaces.Requests.Reservations
{
    public class ExtraDataForReservation
    {
        public IEnumerable<Klant> Customers { get; set; }
        public IEnumerable<Accommodatie> Accommodations { get; set; }
        public IEnumerable<ExtraKosten> ExtraCosts { get; set; }
        public IEnumerable<Betaalwijze> PaymentMethods { get; set; }
        public IEnumerable<Actie> Actions { get; set; }
        public IEnumerable<Rateplan> Rateplans { get; set; }
        public IEnumerable<Arrangement> Arrangements { get; set; }
        public IEnumerable<Land> Countries { get; set; }
        public IEnumerable<Taal> Languages { get; set; }
        public IEnumerable<Touroperator> Touroperators { get; set; }
        public IEnumerable<Reservation> Cancellations { get; set; }
        public IEnumerable<Reservation> ExtraInvoices { get; set; }
        /// <summary>
        /// Each tuple pairs an Arrangement with a ReserveringRegel.
        /// </summary>
        public IEnumerable<Tuple<Arrangement, ReserveringRegel>> PossibleArrangements { get; set; }
    }
}
