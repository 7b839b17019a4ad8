/*
 * Lists reservations that have cost lines ending inside a date window, for a departure-costs
 * report. IDs of non-deleted top-level reservations with status 0 or 1 that overlap the window are
 * read first. These are expanded into placeholders, and each is kept only if one of its lines ends
 * in the window and, optionally, belongs to the requested extra-cost group. The result is sorted
 * by accommodation.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.Shared;

namespace Garrofen.Business.Handlers.Reports
{
    public class GetVertrekKostenRequestHandler :
        IHandle<GetVertrekKostenRequest, List<ReserveringPlaceholder>>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ICreateReserveringPlaceholders _reserveringPlaceholders;

        public GetVertrekKostenRequestHandler(IUnitOfWork unitOfWork, ICreateReserveringPlaceholders createReserveringPlaceholders)
        {
            _reserveringPlaceholders = createReserveringPlaceholders;
            _unitOfWork = unitOfWork;
        }

        public List<ReserveringPlaceholder> Handle(GetVertrekKostenRequest message)
        {
            var statussen = new[] { 0, 1 };
            // Reservations (not sub-reservations) staying in the period; the lines below decide.
            var ids = _unitOfWork.Reservering.Where(p => p.BronReserveringID == null && p.IsDeleted == null && statussen.Contains(p.Status)
                && p.Aankomstdatum <= message.Until && p.Vertrekdatum >= message.From.Date).Select(p => p.ID).ToList();

            var placeholders = new List<ReserveringPlaceholder>();

            foreach (var placeholder in _reserveringPlaceholders.CreatePlaceholdersByIds(ids))
            {
                // Null placeholders from the factory are skipped.
                if (placeholder != null)
                {
                    // A line without KostenTotEnMet uses the reservation's departure date. Only
                    // dates are compared, so a line ending 3 May 09:00 still counts when From is 3
                    // May 14:00.
                    var regels = placeholder.ReserveringRegels
                        .Where(rr =>
                            (rr.KostenTotEnMet.GetValueOrDefault(placeholder.Vertrekdatum).Date >= message.From.Date) &&
                                (rr.KostenTotEnMet.GetValueOrDefault(placeholder.Vertrekdatum).Date <= message.Until.Date));
                    // Empty means no extra-cost group filter; otherwise only lines whose
                    // ExtraKosten belongs to that group count.
                    if (!string.IsNullOrEmpty(message.ExtraKosten))
                    {
                        regels = regels.Where(rr => rr.ExtraKosten != null && rr.ExtraKosten.Groep == message.ExtraKosten);
                    }
                    // One matching line is enough to keep the placeholder.
                    if (regels.Any())
                    {
                        placeholders.Add(placeholder);
                    }
                }
            }

            // Reservations with the same accommodation stay in the order the factory produced
            // them.
            return placeholders.OrderBy(p => p.Accommodatie).ToList();
        }
    }
}
