/*
 * Builds the cleaning list: for each non-deleted accommodation it finds the next, previous and
 * current reservation relative to the requested date. Those reservation IDs are first gathered per
 * accommodation into a dictionary and then loaded in one batch through the placeholder helper. The
 * second loop only matches IDs in memory and joins each accommodation's own placeholder with its
 * three reservations into one list item. An ID of 0 stands for no reservation found.
 */
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;
using System.Linq;


namespace Garrofen.Business.Handlers.Reports
{
    public class GetSchoonmaaklijstAccommodatiesRequestHandler : IHandle<GetSchoonmaaklijstAccommodatiesRequest, SchoonmaaklijstAccommodaties>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly IRichEditDocumentServerHelper _richEditDocumentServerHelper;
        private readonly IKlantPlaceholderHelper _klantPlaceholderHelper;
        private readonly IAccommodatiePlaceholderHelper _accommodatiePlaceholderHelper;
        private readonly ICreateReserveringPlaceholders _reserveringlijstPlaceholderHelper;
        public GetSchoonmaaklijstAccommodatiesRequestHandler(IUnitOfWork unitOfWork, IRichEditDocumentServerHelper richEditDocumentServerHelper,
            IKlantPlaceholderHelper klantPlaceholderHelper, IAccommodatiePlaceholderHelper accommodatiePlaceholderHelper,
            ICreateReserveringPlaceholders reserveringlijstPlaceholderHelper)
        {
            _unitOfWork = unitOfWork;
            _richEditDocumentServerHelper = richEditDocumentServerHelper;
            _klantPlaceholderHelper = klantPlaceholderHelper;
            _accommodatiePlaceholderHelper = accommodatiePlaceholderHelper;
            _reserveringlijstPlaceholderHelper = reserveringlijstPlaceholderHelper;
        }

        public SchoonmaaklijstAccommodaties Handle(GetSchoonmaaklijstAccommodatiesRequest message)
        {
            var result = new SchoonmaaklijstAccommodaties();
            // The first online-settings user name, or null when there are none, is handed to the
            // accommodation placeholder loader.
            var lMandant = _unitOfWork.InstellingenOnline.FindAll().Select(i => i.Gebruikersnaam).FirstOrDefault();
            // Confirmations, partial invoices and invoices always count; plain reservations count
            // only when InclusiefReserveringen is set.
            var lstStatus = new List<int>();
            if (message.InclusiefReserveringen)
                lstStatus.Add((int)ReserveringStatus.Reservering);
            lstStatus.Add((int)ReserveringStatus.Bevestiging);
            lstStatus.Add((int)ReserveringStatus.DeelFactuur);
            lstStatus.Add((int)ReserveringStatus.Factuur);

            var accommodaties = _unitOfWork.Accommodatie.AsNoTracking().Where(a => a.IsDeleted == null).ToList();
            // Per accommodation ID this holds the (next, previous, current) reservation ID, filled
            // in that order from fvXComp, fvVComp and fvVCnew.
            var tmpIdDictionary = new Dictionary<int, (int volgendeReservering, int vorigeReservering, int huidigeReservering)>();

            foreach (var accommodatie in accommodaties)
            {
                // Next reservation: the one with the earliest arrival on or after Date. With
                // VerbergBlokkeringen set, rows marked HideOnPrint are skipped, and FirstOrDefault
                // on the projected int gives 0 when nothing matches.
                var fvXComp = (from r in _unitOfWork.Reservering.IncludeOptimizedByPath("Klant")
                               join rr in _unitOfWork.ReserveringRegel.FindAll() on r.ID equals rr.Reservering
                               where lstStatus.Contains(r.Status) && r.IsDeleted == null
                                                                  && r.Aankomstdatum >= message.Date && rr.Accommodatie == accommodatie.ID
                                                                  && (message.VerbergBlokkeringen == false ||
                                                                      rr.HideOnPrint == false)
                               orderby r.Aankomstdatum
                               select new
                               {
                                   r,
                                   rr
                               }).Select(s => s.r.ID).FirstOrDefault();

                // Previous reservation: the one with the latest departure strictly before Date.
                var fvVComp = (from r in _unitOfWork.Reservering.AsNoTracking()
                               join rr in _unitOfWork.ReserveringRegel.AsNoTracking() on r.ID equals rr.Reservering
                               where lstStatus.Contains(r.Status) && r.IsDeleted == null
                                                                  && r.Vertrekdatum < message.Date && rr.Accommodatie == accommodatie.ID
                                                                  && (message.VerbergBlokkeringen == false ||
                                                                      rr.HideOnPrint == false)
                               orderby r.Vertrekdatum descending
                               select new
                               {
                                   r,
                                   rr
                               }).Select(s => s.r.ID).FirstOrDefault();

                // Current reservation: arrival on or before Date and departure on or after it,
                // with no ordering, so overlapping matches return whichever row the database gives
                // first. A stay arriving exactly on Date is both next and current.
                var fvVCnew = (from r in _unitOfWork.Reservering.AsNoTracking()
                               join rr in _unitOfWork.ReserveringRegel.AsNoTracking() on r.ID equals rr.Reservering
                               where lstStatus.Contains(r.Status) && r.IsDeleted == null
                                                                  && r.Vertrekdatum >= message.Date && r.Aankomstdatum <= message.Date && rr.Accommodatie == accommodatie.ID
                                                                  && (message.VerbergBlokkeringen == false ||
                                                                      rr.HideOnPrint == false)
                               select new
                               {
                                   r,
                                   rr
                               }).Select(s => s.r.ID).FirstOrDefault();

                // Accommodations with neither a next nor a current reservation are left out, even
                // when they have a previous one.
                if (fvXComp != 0 || fvVCnew != 0)
                {
                    tmpIdDictionary.Add(accommodatie.ID, (fvXComp, fvVComp, fvVCnew));
                }
            }

            // The list can hold zeros and the same ID more than once, for example when one
            // reservation is both next and current.
            var ids = new List<int>();
            foreach (var pair in tmpIdDictionary)
            {
                ids.Add(pair.Value.volgendeReservering);
                ids.Add(pair.Value.vorigeReservering);
                ids.Add(pair.Value.huidigeReservering);
            }

            // The five flags are passed as fixed values, and the resulting placeholders are
            // searched by Id in the loop below.
            var reserveringen = _reserveringlijstPlaceholderHelper.CreatePlaceholdersByIds(ids.ToList(),
                false, false, true, false, false
            );

            foreach (var tmpIds in tmpIdDictionary)
            {
                var accommodatie = accommodaties.Where(a => a.ID == tmpIds.Key).FirstOrDefault();
                // A lookup without a match yields null, which the null-conditional reads below
                // turn into empty fields.
                var mvrHuidigeReservering = reserveringen.Where(r => r.Id == tmpIds.Value.huidigeReservering).FirstOrDefault();
                var mvrVorigeReservering = reserveringen.Where(r => r.Id == tmpIds.Value.vorigeReservering).FirstOrDefault();
                var mvrVolgendeReservering = reserveringen.Where(r => r.Id == tmpIds.Value.volgendeReservering).FirstOrDefault();
                // SchoonmaakStatus from this placeholder becomes the item's Status and is read
                // without a null check.
                var mvrAccommodatieObject = _accommodatiePlaceholderHelper.LoadAccommodatie(new AccommodatiePlaceholder(), accommodatie, 1, _richEditDocumentServerHelper, _klantPlaceholderHelper, lMandant);
                // Departures of the previous and current stays fill LaatsteVertek and
                // HuidigeVertrek, while the dates, customer contact and party size all come from
                // the next reservation.
                result.Add(new SchoonmaaklijstAccommodatieItem(){LaatsteVertek = mvrVorigeReservering?.Vertrekdatum, HuidigeVertrek = mvrHuidigeReservering?.Vertrekdatum,
                    Accommodatie = accommodatie == null ? "*Verwijderd*" : accommodatie.Naam,
                    AccommodatieObject = mvrAccommodatieObject,
                    Aankomstdatum = mvrVolgendeReservering?.Aankomstdatum,
                    Vertrekdatum = mvrVolgendeReservering?.Vertrekdatum,
                    Klant = mvrVolgendeReservering?.Klant?.Contactpersoon,
                    AantalPersonen = mvrVolgendeReservering?.AantalPersonen,
                    Telefoon = mvrVolgendeReservering?.Klant?.TelefoonMobiel,
                    Email = mvrVolgendeReservering?.Klant?.Email,
                    Status = mvrAccommodatieObject.SchoonmaakStatus,
                    LaatsteReservering = mvrVorigeReservering,
                    HuidigeReservering = mvrHuidigeReservering,
                    VolgendeReservering = mvrVolgendeReservering
                });
            }

            return result;
        }
    }
}
