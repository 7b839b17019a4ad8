/*
 * Recomputes the Beschikbaar and BeschikbareUren values stored on Boekingstabel rows, either for
 * one accommodation or for every non-deleted accommodation, and saves only the rows that changed.
 * Handle loads bookings and accommodations into fields and gets availability entries from
 * ReserveringLijstController.GetBeschikbaarheid over the bookings' span. It then calls
 * UpdateAvailablility, which reads those fields and queues changed rows. Handle must fill
 * _boekingstabel and _beschikbaarheid before each call, and the queued rows are written with one
 * UpdateAll and Commit at the end.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using Garrofen.ReserveringsProgramma.Webservices.ReserveringenWebReference;
using ServiceStack;
using ServiceStack.Auth;
using ServiceStack.Logging;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Garrofen.Business.Handlers
{
    public class UpdateAvailabilityRequestHandler :  IHandle<UpdateAvailabilityRequest>
    {
        ILog _logger;

        readonly IUnitOfWork _UnitOfWork;
        readonly IAccommodationController _controller;
        private List<Boekingstabel> _boekingstabel;
        private List< Accommodatie> _accs;
        private List<Beschikbaarheid> _beschikbaarheid;
        private List<Boekingstabel> _boekingTabelToUpdate = new List<Boekingstabel>();

        public UpdateAvailabilityRequestHandler(IUnitOfWork unitOfWork, IAccommodationController controller)
        {
            this._controller = controller;
            this._UnitOfWork = unitOfWork;
            this._logger = LogManager.GetLogger(this.GetType());
        }

        public void Handle(UpdateAvailabilityRequest message)
        {
            _logger.Info("UpdateAvailabilityRequestHandler", message);
            
            if (message.Accommdation != null)
            {
                // A booking overlaps the requested range when it starts before Departure and ends
                // after Arrival, so a booking that only touches an edge is left out.
                _boekingstabel = _UnitOfWork.Boekingstabel
                              .FindWhere(b=> b.AccommodatieID == message.Accommdation && b.IsDeleted == null && (message.Arrival < b.EindDatum && b.Datum < message.Departure))
                              .ToList();
                _accs = _UnitOfWork.Accommodatie
                            .IncludeOptimized(a=>a.AccommodatieBlokkering)
                            .Where(a => message.Accommdation.Value == a.ID)
                            .ToList();

                if (!_boekingstabel.Any())
                    return;
                // Availability is fetched once, for the span from the earliest Datum to the latest
                // EindDatum of the loaded bookings.
                _beschikbaarheid = ReserveringLijstController.GetBeschikbaarheid(_accs, _boekingstabel.Min(b => b.Datum), _boekingstabel.Max(b => b.EindDatum), _UnitOfWork);
                UpdateAvailablility(message);

            }else if(_UnitOfWork.Boekingstabel.FindAll().Any())
            {
                var ids = _UnitOfWork.Accommodatie.FindWhere(a=> a.IsDeleted == null).Select(a => a.ID).ToList();
                // With no accommodation given, the range runs from today's date to the latest
                // EindDatum of any non-deleted booking, and the request is overwritten with that
                // range.
                var vandaag = _UnitOfWork.Boekingstabel.FindWhere(b => b.IsDeleted == null).Max(b => b.EindDatum);
                message.Arrival = DateTime.Now.Date;
                message.Departure = vandaag;
                _boekingstabel = _UnitOfWork.Boekingstabel
                                .FindWhere(b => b.AccommodatieID != null && ids.Contains(b.AccommodatieID.Value) && b.IsDeleted == null && (message.Arrival < b.EindDatum && b.Datum < message.Departure))
                                .ToList();
                _accs = _UnitOfWork.Accommodatie
                             .IncludeOptimized(a => a.AccommodatieBlokkering)
                             .Where(a => ids.Contains(a.ID))
                             .ToList();
                if (!_boekingstabel.Any())
                    return;

                // Each ReserveringGroepID group gets its own availability fetch, which replaces
                // _beschikbaarheid. Each accommodation is therefore processed while its own
                // group's entries are loaded.
                var groep = _accs.GroupBy(a => a.ReserveringGroepID);
                foreach (var item in groep)
                {
                    var accs = item.ToList();
                    _beschikbaarheid = ReserveringLijstController.GetBeschikbaarheid(accs , _boekingstabel.Min(b => b.Datum), _boekingstabel.Max(b => b.EindDatum), _UnitOfWork);
                    foreach (var acc in accs)
                    {
                        UpdateAvailablility(new UpdateAvailabilityRequest { Accommdation = acc.ID, Arrival = DateTime.Now.Date, Departure = vandaag });
                    }
                }

            }

            // Nothing is written or committed when no row changed.
            if (_boekingTabelToUpdate.Any())
            {
                _UnitOfWork.Boekingstabel.UpdateAll(_boekingTabelToUpdate);
                _UnitOfWork.Commit();
            }
        }

        /// <summary>
        /// Only message.Accommdation is read here; the bookings and availability come from the
        /// fields Handle filled.
        /// </summary>
        private void UpdateAvailablility(UpdateAvailabilityRequest message)
        {
            bool beschikbaar;
            int beschikbareUren;

            if (_boekingstabel.Count == 0)
                return;

            List<Boekingstabel> boekingen = _boekingstabel.Where(b => b.AccommodatieID == message.Accommdation).ToList();
            List<Beschikbaarheid> beschikbaarheidList = _beschikbaarheid.Where(b => b.Accommodatie == message.Accommdation).ToList();
            boekingen.ForEach(boektabel =>
            {
                // The overlap test uses the booking's original Datum, and only afterwards is Datum
                // cut to midnight. A start-day entry at midnight can therefore miss this test yet
                // count in the filters below. The cut Datum is saved if the row is queued.
                if (beschikbaarheidList.Any(b => b.Datum >= boektabel.Datum && b.Datum <= boektabel.EindDatum))
                {
                    boektabel.Datum = boektabel.Datum.Date;
                    // A booking is unavailable if any entry from Datum through EindDatum is
                    // Gereserveerd, or any entry from Datum up to but excluding EindDatum is
                    // Aankomst. Example: a booking from day 1 to day 3 with Aankomst on day 3
                    // stays available, while Gereserveerd on day 3 makes it unavailable.
                    beschikbaar = !beschikbaarheidList.Where(b => (b.Datum >= boektabel.Datum && b.Datum <= boektabel.EindDatum && b.BeschikbaarEnum == BeschikbaarHeidEnum.Gereserveerd) ||
                                                            (b.Datum >= boektabel.Datum && b.Datum < boektabel.EindDatum && b.BeschikbaarEnum == BeschikbaarHeidEnum.Aankomst)).Select(b => b.Beschikbaar).Any();
                    // VrijeUren is taken from the entry on the start day, and it falls back to 0
                    // when there is no such entry.
                    beschikbareUren = beschikbaarheidList.Where(b => b.Datum.Date == boektabel.Datum).Select(b => b.VrijeUren).FirstOrDefault();

                    if (boektabel.BeschikbareUren != beschikbareUren || boektabel.Beschikbaar != beschikbaar)
                    {
                        boektabel.BeschikbareUren = beschikbareUren;
                        boektabel.Beschikbaar = beschikbaar;

                        _boekingTabelToUpdate.Add(boektabel);
                    }
                }
            });
        }
    }
}
