/*
 * Returns the accommodation rows of the reservation view for a date window and a set of statuses,
 * together with rows for linked reservations with the statuses listed in extra that point to a
 * matching reservation through BronReserveringID. Three composed queries narrow the IDs step by
 * step, and Entity Framework runs them as one database query at ToListAsync. The rows are then
 * copied into ReserveringenView objects in memory, with the cost period replacing the stay dates
 * where it is set.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using System.Data.Entity;
using Garrofen.Business.Interfaces;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// Async handler that answers a GetReservationsByStatusRequest with a list of view rows.
    /// </summary>
    public class GetReservationsByStatusRequestHandler: IHandleAsync<GetReservationsByStatusRequest,IEnumerable<ReserveringenView>>
    {
        private readonly ILog logger;
        /// <summary>
        /// Source of the Reservering and ReserveringenView sets queried in Handle.
        /// </summary>
        private readonly IUnitOfWork unitOfWork;

        public GetReservationsByStatusRequestHandler(IUnitOfWork unitOfWork)
        {
            this.unitOfWork = unitOfWork;
            // The logger is named after the runtime type, so a subclass logs under its own name.
            this.logger = LogManager.GetLogger(GetType());
        }



        public async Task<IEnumerable<ReserveringenView>> Handle(GetReservationsByStatusRequest message)
        {
            logger.Info(nameof(GetReservationsByStatusRequestHandler),message);

            //Status 10 dit zijn extra lijnen door bv aankomst, verblijf, ... heten

            var extra = new List<int> { 9, 10, 13,12 };
            // Strips the statuses held in extra from the request. A null Status list throws
            // ArgumentNullException here, because LINQ's Where checks its source at once.
            var validStatusses = message.Status.Where(s => !extra.Contains((int)s)).Select(x => (int)x);
            // Keeps reservations that are not deleted and that overlap the window with strict
            // bounds. For a window of 1 to 5 March, a stay arriving on 5 March or leaving on 1
            // March is left out.
            var idsQuery = unitOfWork.Reservering.AsNoTracking().Where(r => r.IsDeleted == null && validStatusses.Contains(r.Status) && message.Start < r.Vertrekdatum && r.Aankomstdatum < message.End).Select(r=>r.ID);
        
            // The second branch repeats the conditions of idsQuery, so those IDs are included. The
            // first branch adds rows with a status from extra whose source reservation matched,
            // whatever their own dates are.
            var extraIds = unitOfWork.Reservering.AsNoTracking().Where(r => r.IsDeleted == null && ((r.BronReserveringID != null && extra.Contains(r.Status) && idsQuery.Contains(r.BronReserveringID.Value)) || (validStatusses.Contains(r.Status) && message.Start < r.Vertrekdatum && r.Aankomstdatum < message.End)))
                .Select(r => r.ID);

            // Only rows of the Accommodatie line kind are returned, including for the linked rows.
            var results = unitOfWork.ReserveringenView.AsNoTracking().Where(r => extraIds.Contains(r.ID) && r.RegelSoort == Data.Models.RegelSoort.Accommodatie);
            // Projecting to an anonymous type keeps the SQL to these columns, because EF6 can't
            // construct a mapped entity type inside a query. The mapping below runs in memory:
            // KostenVanaf of 3 March overrides an Aankomstdatum of 1 March.
            return (await results.Select(r => new
            {
                r.ID,
                r.BronReserveringID,
                r.Reserveringnummer,
                r.Factuurnummer,
                r.RegelID,
                r.Kleur,
                r.Status,
                r.Betaald,
                r.TotaalInclusiefBtw,
                r.KlantType,
                r.Contactpersoon,
                r.Aankomstdatum,
                r.Vertrekdatum,
                r.Accommodatie,
                r.HideOnPrint,
                r.Groep,
                r.GroepId,
                r.Ingechecked,
                r.CheckinTijd,
                r.CheckoutTijd,
                r.AantalPersonen,
                r.Huisdier,
                r.KlantID,
                r.KlantAlert,
                r.KostenVanaf,
                r.KostenTotEnMet,
                r.Vlag,
                r.Land,
                r.Bedrijfsnaam,
                r.Vrijveld1,
                r.Vrijveld2,
                r.Vrijveld3,
                r.Vrijveld4,
                r.Vrijveld5,
                r.Baby,
                r.Volwassen,
                r.Kind,
                r.Senior,
                r.EigenKenmerk
            }).ToListAsync()).ConvertAll(r => new ReserveringenView()
            {
                ID = r.ID,
                Reserveringnummer = r.Reserveringnummer,
                Factuurnummer = r.Factuurnummer,
                BronReserveringID = r.BronReserveringID,
                RegelID = r.RegelID,
                Kleur = r.Kleur,
                Status = r.Status,
                Betaald = r.Betaald,
                TotaalInclusiefBtw = r.TotaalInclusiefBtw,
                KlantType = r.KlantType,
                Contactpersoon = r.Contactpersoon,
                Aankomstdatum = r.KostenVanaf??r.Aankomstdatum,
                Vertrekdatum = r.KostenTotEnMet ?? r.Vertrekdatum,
                 Accommodatie = r.Accommodatie,
                HideOnPrint = r.HideOnPrint,
                Groep = r.Groep,
                GroepId = r.GroepId,
                Ingechecked = r.Ingechecked,
                CheckinTijd = r.CheckinTijd ,
                CheckoutTijd = r.CheckoutTijd,
                AantalPersonen = r.AantalPersonen,
                Huisdier = r.Huisdier,
                KlantID = r.KlantID,
                KlantAlert = r.KlantAlert,

                Vlag = r.Vlag,
                Land = r.Land,
                Bedrijfsnaam = r.Bedrijfsnaam,
                Vrijveld1 = r.Vrijveld1,
                Vrijveld2=r.Vrijveld2,
                Vrijveld3=r.Vrijveld3,
                Vrijveld4=r.Vrijveld4,
                Vrijveld5=r.Vrijveld5,
                Senior=r.Senior,
                Volwassen=r.Volwassen,
                Kind=r.Kind,
                Baby=r.Baby,
                EigenKenmerk = r.EigenKenmerk
            });
        }
    }
}
