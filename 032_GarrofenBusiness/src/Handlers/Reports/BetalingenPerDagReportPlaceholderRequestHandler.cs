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
        /// Groups paid amounts of the reservation by payment date and method, then adds invoice
        /// specification lines for date and method pairs not yet present.
        /// </summary>
        public List<BetalingenPerDagPlaceholder> Handle(BetalingenPerDagReportPlaceholderRequest message)
        {
            var reservering = _unitOfWork.Reservering.Include(b => b.BetalingenSpecificatie).FirstOrDefault(b => b.ReserveringsID == message.ExactboekingID);
            var result = new List<BetalingenPerDagPlaceholder>();

            foreach(var lReserveringID in reservering.BetalingVanReservering)
            {
                var betalingen = _unitOfWork.Betaling.AsNoTracking().Where(b => b.BetalingVanReservering == lReserveringID);
                foreach (var lBetaling in betalingen)
                {
                    // Only paid payments count towards the totals; other statuses are skipped
                    // entirely.
                    if (lBetaling.Status != BetalingStatus.Betaald)
                        continue;
                    var betaalwijze = _unitOfWork.Betaalwijze.AsNoTracking().FirstOrDefault(b => b.ID == lBetaling.Via);
                    // Payments whose method cannot be found are grouped together under one shared
                    // "Onbekend" bucket.
                    var mvrBetaalwijze = betaalwijze == null ? "Onbekend" : betaalwijze.Naam;
                    // At most one entry exists per date and method pair, so the first match is the
                    // running total to add to.
                    var resultFilter = result.Where(b => b.Betalingsdatum == lBetaling.Datum && b.Betaalwijze == mvrBetaalwijze);
                    decimal mvrBedrag;
                    if (resultFilter.Any())
                    {
                        var mvrPlaceholder = resultFilter.FirstOrDefault();
                        // A missing amount counts as zero, so the payment still creates or keeps
                        // its date and method entry.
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
                //render betalingen
                foreach (var betaling in reservering.BetalingenSpecificatie)
                {
                    // A specification line is skipped when any entry already has its date and
                    // method, so its amount is not added to that total.
                    if (result.Any(b => b.Betalingsdatum == betaling.Factuurdatum.Value &&
                                        b.Betaalwijze == betaling.Betaalwijze))
                    {
                        continue;
                    }
                    result.Add(
                        new BetalingenPerDagPlaceholder
                        {
                            Betalingsdatum = betaling.Factuurdatum.Value,
                            Bedrag = betaling.Factuurbedrag,
                            Betaalwijze = betaling.Betaalwijze
                        }
                    );
                }
            }

            return result;
        }
    }
}
