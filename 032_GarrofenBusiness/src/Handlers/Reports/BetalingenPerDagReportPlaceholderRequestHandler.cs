/*
 * Builds a payments-per-day report and sums paid amounts per exact payment date and payment-method
 * name. It selects payments in a date range that belong to non-deleted reservations within a
 * reservation-number range. The payment filter runs as one database query, while method names and
 * grouping are resolved in memory with one method lookup per payment.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Handlers.Reports
{
    public class BetalingenPerDagReportPlaceholderRequestHandler : IHandle<BetalingenPerDagReportPlaceholderRequest, List<BetalingenPerDagPlaceholder>>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ISettingsController _settings;

        public BetalingenPerDagReportPlaceholderRequestHandler(IUnitOfWork unitOfWork, ISettingsController settings)
        {
            _unitOfWork = unitOfWork;
            _settings = settings;
        }

        /// <summary>
        /// Groups the paid amounts by payment date and method.
        /// </summary>
        public List<BetalingenPerDagPlaceholder> Handle(BetalingenPerDagReportPlaceholderRequest message)
        {
            // The payments in the period on reservations numbered in the range, by the chosen
            // methods, and imported ones (booked in a journal) when asked; only those not yet
            // exported when asked.
            var wijze = message.wijze ?? new int[0];
            // Until is made exclusive by moving it to the start of the next day, so Until 5 March
            // 14:00 becomes 6 March 00:00 and every payment on 5 March still passes the < test
            // below.
            DateTime from = message.From.Date, until = message.Until.Date.AddDays(1);
            // Left unexecuted so it is combined into the payment query as a subquery; both
            // reservation-number bounds are inclusive.
            var reserveringIds = _unitOfWork.Reservering.AsNoTracking().Where(r => r.IsDeleted == null && r.Reserveringnummer >= message.FromReservationId && r.Reserveringnummer <= message.UntilReservationId).Select(r => r.ID);
            var result = new List<BetalingenPerDagPlaceholder>();
            {
                // A payment matches as an import (OokImports set, journal entry present, negative
                // Via) or by having its Via in wijze, so an empty wijze yields only imports or
                // nothing. Imports need a journal entry, so alleenTeExporteren also drops every
                // import.
                var betalingen = _unitOfWork.Betaling.AsNoTracking().Where(b => reserveringIds.Contains(b.BetalingVanReservering) && b.Datum >= from && b.Datum < until
                    && ((message.OokImports && b.Journaalpost.HasValue && b.Via < 0) || wijze.Contains(b.Via)) && (!message.alleenTeExporteren || !b.Journaalpost.HasValue)).ToList();
                foreach (var lBetaling in betalingen)
                {
                    var betaalwijze = _unitOfWork.Betaalwijze.AsNoTracking().FirstOrDefault(b => b.ID == lBetaling.Via);
                    var mvrBetaalwijze = betaalwijze == null ? "Onbekend" : betaalwijze.Naam;
                    // The key compares the full Datum value, so two payments on the same day with
                    // different time parts end up in separate rows.
                    var resultFilter = result.Where(b => b.Betalingsdatum == lBetaling.Datum && b.Betaalwijze == mvrBetaalwijze);
                    decimal mvrBedrag;
                    if (resultFilter.Any())
                    {
                        var mvrPlaceholder = resultFilter.FirstOrDefault();
                        // A missing amount counts as 0, and in the branch below it still creates a
                        // row for a new date and method pair.
                        if (lBetaling.Bedrag == null)
                            mvrBedrag = 0;
                        else
                            mvrBedrag = (decimal)lBetaling.Bedrag;

                        mvrPlaceholder.Bedrag = mvrPlaceholder.Bedrag + mvrBedrag;
                    }
                    else
                    {
                        if (lBetaling.Bedrag == null)
                            mvrBedrag = 0;
                        else
                            mvrBedrag = (decimal)lBetaling.Bedrag;
                        result.Add(
                            new BetalingenPerDagPlaceholder
                            {
                                Betalingsdatum = lBetaling.Datum,
                                Bedrag = mvrBedrag,
                                Betaalwijze = mvrBetaalwijze,
                            }
                        );
                    }
                }
            }

            return result;
        }
    }
}
