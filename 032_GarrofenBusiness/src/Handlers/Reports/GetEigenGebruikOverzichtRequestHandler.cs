/*
 * Lists stays in which the booking customer owns the accommodation of a reservation line, grouped
 * by the accommodation's group name. Handle filters lines in the database, projects only the
 * columns it shows, and then attaches a reservation placeholder built by the helper.
 */
using System.Collections.Generic;
using System.Linq;
using System.Data.Entity;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack;

namespace Garrofen.Business.Handlers.Reports
{
    /// <summary>
    /// Requires a placeholder helper besides the unit of work.
    /// </summary>
    public class GetEigenGebruikOverzichtRequestHandler : IHandle<GetEigenGebruikOverzichtRequest, List<EigenGebruikGroep>>
    {
        private IUnitOfWork _unitOfWork;
        private readonly ICreateReserveringPlaceholders _helper;
        public GetEigenGebruikOverzichtRequestHandler(IUnitOfWork unitOfWork, ICreateReserveringPlaceholders helper)
        {
            _unitOfWork = unitOfWork;
            _helper = helper;
        }

        /// <summary>
        /// Own use: stays of owners in their own accommodations arriving from From up to and
        /// including Until, of the statuses asked for (all when none), grouped per accommodation
        /// group in order of arrival, each with its reservation placeholder.
        /// </summary>
        public List<EigenGebruikGroep> Handle(GetEigenGebruikOverzichtRequest message)
        {
            var statussen = (message.Statussen ?? new List<ReserveringStatus>()).Select(s => (int)s).ToList();
            // A line counts only when the reservation's customer is that line's accommodation
            // owner; the line type is not checked. Both ends of the arrival range are inclusive. A
            // null status list acts like an empty one, which means no status filter.
            var query = _unitOfWork.ReserveringRegel.AsNoTracking()
                .Where(r => r.Accommodatie != null && r.Reservering1.IsDeleted == null && r.Reservering1.KlantID == r.Accommodatie1.Eigenaar
                            && r.Reservering1.Aankomstdatum >= message.From && r.Reservering1.Aankomstdatum <= message.Until);
            if (statussen.Any())
            {
                query = query.Where(r => statussen.Contains(r.Reservering1.Status));
            }
            // Each matching line gives one stay, so a reservation with lines on two of the owner's
            // accommodations appears twice.
            var stays = query.Select(r => new
                {
                    r.Reservering1.ID, r.Reservering1.Aankomstdatum, r.Reservering1.Vertrekdatum, r.Reservering1.Klant.Contactpersoon,
                    r.Reservering1.Klant.Code, Accommodatie = r.Accommodatie1.Naam, Groep = r.Accommodatie1.ReserveringGroep.Naam
                })
                .OrderBy(r => r.Aankomstdatum).ToList();
            // Placeholders are made once for the distinct reservation ids and then matched per
            // stay; a stay whose id has no placeholder gets null.
            var placeholders = _helper.CreatePlaceholdersByIds(stays.Select(s => s.ID).Distinct().ToList());

            // GroupBy on the sorted list puts the groups in order of their earliest arrival and
            // keeps arrival order within each group.
            return stays.GroupBy(s => s.Groep).Select(g => new EigenGebruikGroep
            {
                Groep = g.Key,
                Items = g.Select(s => new EigenGebruikItem
                {
                    Aankomstdatum = s.Aankomstdatum, Vertrekdatum = s.Vertrekdatum, Klantnaam = s.Contactpersoon, KlantCode = s.Code,
                    Accommodatie = s.Accommodatie, Reservering = placeholders.FirstOrDefault(p => p.Id == s.ID)
                }).ToList()
            }).ToList();
        }
    }
}
