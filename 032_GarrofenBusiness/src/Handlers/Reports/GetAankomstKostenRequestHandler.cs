/*
 * Builds a report of reservations whose arrival or departure falls in a requested period, keeping
 * on each only the cost lines of one extra-cost group. Matching IDs are queried first, then each
 * reservation is built separately by the placeholder factory and its lines are trimmed.
 * Reservations left with no matching lines still appear.
 */
using System.Collections.Generic;
using System.Linq;

using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Handlers.Reports
{
    public class GetAankomstKostenRequestHandler :
        IHandle<GetAankomstKostenRequest, List<ReserveringPlaceholder>>
    {
        private readonly Data.Interfaces.IUnitOfWork _unitOfWork;
        private readonly ICreateReserveringPlaceholders _reserveringPlaceholders;

        public GetAankomstKostenRequestHandler(Data.Interfaces.IUnitOfWork unitOfWork,
            ICreateReserveringPlaceholders createReserveringPlaceholders)
        {
            _reserveringPlaceholders = createReserveringPlaceholders;
            _unitOfWork = unitOfWork;
        }
        
        public List<ReserveringPlaceholder> Handle(GetAankomstKostenRequest message)
        {
            var placeholderList = new List<ReserveringPlaceholder>();
            
            var statussen = new[]
            {
                (int)ReserveringStatus.Bevestiging,
                (int)ReserveringStatus.Factuur,
                (int)ReserveringStatus.DeelFactuur
            };
            
            // Only reservations without a source reservation and in one of the three statuses
            // count; a stay that starts before From and ends after Until matches neither date
            // test.
            var ids = _unitOfWork.Reservering.Where(_ => _.BronReserveringID == null &&
                                                                          statussen.Contains(_.Status) &&
                                                                          ((_.Aankomstdatum >= message.From && _.Aankomstdatum <= message.Until) ||
                                                                          (_.Vertrekdatum >= message.From && _.Vertrekdatum <= message.Until))).Select(_ => _.ID).ToList();
            foreach (var id in ids)
            {
                // Single throws unless the factory returns exactly one placeholder for the ID.
                var placeholder = _reserveringPlaceholders.CreatePlaceholdersByIds(new List<int> { id }).Single();
                // A line without KostenVanaf uses the arrival date, so for a period of 1–31 March
                // such a line on a reservation arriving 15 March is kept; only dates are compared.
                placeholder.ReserveringRegels = placeholder.ReserveringRegels.Where(rr => rr.ExtraKosten != null && rr.ExtraKosten.Groep == message.ExtraKosten &&
                    (rr.KostenVanaf.GetValueOrDefault(placeholder.Aankomstdatum).Date >= message.From.Date && rr.KostenVanaf.GetValueOrDefault(placeholder.Aankomstdatum).Date <= message.Until.Date)).ToList();
                placeholderList.Add(placeholder);
            }

            return placeholderList;
        }
    }
}
