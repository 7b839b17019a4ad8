/*
 * Builds a changeover list for a date window, in which each rented accommodation pairs a guest who
 * leaves with the guest who next arrives, and lone arrivals and departures get rows of their own.
 * CreateWisselLijst loads reservation placeholders through the placeholder helper and turns each
 * rental rule into an item. It then matches items per accommodation by date, removes duplicates
 * and, on request, adds a row for every accommodation that has no movement. The unit of work
 * supplies the reservation, rule, setting and accommodation queries. The single-date overload runs
 * the same steps with one day as both bounds.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Shared;
using System.Data.Entity;

namespace Garrofen.Business.Helpers
{
    public class WisselLijstHelper : IWisselLijstHelper, IDisposable
    {
        /// <summary>
        /// Loads reservation placeholders by ID. It is called for the input set, for the shifted
        /// copies and, when alleAccomodaties is set, for the occupying reservations.
        /// </summary>
        private readonly ICreateReserveringPlaceholders _reserveringlijstPlaceholderHelper;
        private readonly IRichEditDocumentServerHelper _richEditDocumentServerHelper;
        private readonly IKlantPlaceholderHelper _klantPlaceholderHelper;
        private readonly IAccommodatiePlaceholderHelper _accommodatiePlaceholderHelper;
        private readonly IUnitOfWork _unitOfWork;

        public WisselLijstHelper(ICreateReserveringPlaceholders reserveringlijstPlaceholderHelper, IRichEditDocumentServerHelper richEditDocumentServerHelper, IKlantPlaceholderHelper klantPlaceholderHelper, IAccommodatiePlaceholderHelper accommodatiePlaceholderHelper, IUnitOfWork unitOfWork)
        {
            _reserveringlijstPlaceholderHelper = reserveringlijstPlaceholderHelper;
            _richEditDocumentServerHelper = richEditDocumentServerHelper;
            _klantPlaceholderHelper = klantPlaceholderHelper;
            _accommodatiePlaceholderHelper = accommodatiePlaceholderHelper;
            _unitOfWork = unitOfWork;
        }
        
        public WisselLijst CreateWisselLijst(List<Reservering> reserveringen, DateTime fromdate, DateTime until, bool alleAccomodaties)
        {
            var vertrekLijst = new List<WissellijstItem>();
            var VertrekLijstZonderAankomstInvulling = new List<WissellijstItem>();
            var ids = reserveringen.Select(r => r.ID).ToList();
            // Reservations that name one of the given IDs as BronReserveringID are added. This
            // goes one level deep only, because the lookup uses the IDs gathered before this line.
            ids.AddRange(_unitOfWork.Reservering.FindWhere(r => r.BronReserveringID != null && ids.Contains(r.BronReserveringID.Value)).Select(r => r.ID).ToList());
            var gereserveerdeReserveringen = _reserveringlijstPlaceholderHelper.CreatePlaceholdersByIds(ids, false, false, true, false, false);
            var idAfgeblokt = new List<int>();
            // The first settings row's Gebruikersnaam is later passed to LoadAccommodatie, and it
            // is null when no settings row exists.
            var hotelNaam = _unitOfWork.InstellingenOnline.FindAll().Select(instelling => instelling.Gebruikersnaam).FirstOrDefault();

            foreach (var reservering in gereserveerdeReserveringen)
            {
                // A stay with both ends inside the window is split into two copies. For example,
                // with a window of days 5–7 and a stay from 5 to 6, this copy's departure moves to
                // day 8 so it reads as an arrival, and the copy loaded below gets arrival day 4 so
                // it reads as a departure.
                if (reservering.Aankomstdatum.Date >= fromdate.Date && reservering.Aankomstdatum.Date <= until.Date && reservering.Vertrekdatum.Date >= fromdate.Date && reservering.Vertrekdatum.Date <= until.Date)
                {
                    reservering.Vertrekdatum = until.AddDays(1);
                    idAfgeblokt.Add(reservering.Id);
                }
            }

            // Fresh placeholders are loaded here because the departure-side copies must keep their
            // original departure while only their arrival moves before the window.
            var afgeblokt = _reserveringlijstPlaceholderHelper.CreatePlaceholdersByIds(idAfgeblokt, false, false, true, false, false);
            foreach(var reservering in afgeblokt)
            {
                reservering.Aankomstdatum = fromdate.AddDays(-1);
            }
            gereserveerdeReserveringen.AddRange(afgeblokt);

            foreach (var reservering in gereserveerdeReserveringen)
            {
                // Sorting by rule Id fixes the order of the items produced per reservation and the
                // order of their costs.
                reservering.ReserveringRegels.Sort((a, b) => a.Id.CompareTo(b.Id));
                foreach (var reserveringsRegel in reservering.ReserveringRegels)
                {
                    // Only rental rules with an accommodation not flagged IsObject produce an
                    // item. The cast throws if a rule's accommodation is not an
                    // AccommodatiePlaceholderWithoutEigenaar.
                    if (reserveringsRegel.RegelSoort == RegelSoort.Huur && reserveringsRegel.Accommodatie != null && !((AccommodatiePlaceholderWithoutEigenaar)reserveringsRegel.Accommodatie).IsObject)
                    {
                        // A rule's own cost period wins over the reservation dates, so the date
                        // shifts made above only reach rules without one.
                        var wissellijstItem = new WissellijstItem
                        {
                            Accommodatie = ((AccommodatiePlaceholderWithoutEigenaar)reserveringsRegel.Accommodatie).Naam,
                            AccommodatieDetails = reserveringsRegel.Accommodatie,
                            Aankomst = (reserveringsRegel.KostenVanaf ?? reservering.Aankomstdatum).Date,
                            Vertrek = (reserveringsRegel.KostenTotEnMet ?? reservering.Vertrekdatum).Date,
                            KlantAankomst = string.Empty,
                            KlantVertrek = string.Format("{0} ({1})", reservering.Klant.Contactpersoon, reservering.AantalPersonen),
                            KlantGegevensVertrek = reservering.Klant,
                            ReserveringVertrek = reservering,
                        };
                        // Every extra-cost rule not marked AltijdToevoegen is attached to each
                        // rental item of the reservation, so two rental rules carry the same
                        // costs.
                        foreach (var rr in reservering.ReserveringRegels)
                        {
                            if (rr.ExtraKosten != null && !rr.ExtraKosten.AltijdToevoegen)
                            {
                                wissellijstItem.VertrekKosten.Add(rr);
                            }
                        }

                        // An item is kept when either end falls inside the window. Both bounds are
                        // compared including any time part they carry, while Aankomst and Vertrek
                        // are dates only.
                        if ((wissellijstItem.Aankomst >= fromdate && wissellijstItem.Aankomst <= until) || (wissellijstItem.Vertrek >= fromdate && wissellijstItem.Vertrek <= until))
                        {
                            // Both lists receive the same instances, so changes made to
                            // vertrekLijst items in the matching loop are also seen by the arrival
                            // lookup.
                            VertrekLijstZonderAankomstInvulling.Add(wissellijstItem);
                            vertrekLijst.Add(wissellijstItem);
                        }

                    }
                }
            }
            // The list is sorted latest departure first. The loop below walks from the end, so
            // items are handled earliest departure first.
            vertrekLijst.Sort((a, b) => b.Vertrek.Value.CompareTo(a.Vertrek.Value));

            var i = 0;
            for (var idx = vertrekLijst.Count - 1; idx >= 0; idx--)
            {
                i = idx;
                // This picks the earliest arrival on the same accommodation on or after this
                // departure. For example, a departure on day 6 with arrivals on days 6 and 9 picks
                // day 6. Arrivals already overwritten on earlier items also take part.
                var aankomst = VertrekLijstZonderAankomstInvulling.Where(a => vertrekLijst[i].Vertrek.HasValue && a.Aankomst.HasValue && ((AccommodatiePlaceholderWithoutEigenaar)a.AccommodatieDetails).Id == ((AccommodatiePlaceholderWithoutEigenaar)vertrekLijst[i].AccommodatieDetails).Id
                    && a.Aankomst.Value >= vertrekLijst[i].Vertrek.Value).OrderBy(a => a.Aankomst).FirstOrDefault();
                var gevonden = false;

                if (aankomst != null)
                {
                    // The item becomes a changeover row that holds its own departure plus the
                    // matched item's arrival data. The matched item stays in both lists.
                    vertrekLijst[i].Aankomst = aankomst.Aankomst;
                    vertrekLijst[i].KlantAankomst = aankomst.KlantVertrek;
                    vertrekLijst[i].KlantGegevensAankomst = aankomst.KlantGegevensVertrek;
                    vertrekLijst[i].ReserveringAankomst = aankomst.ReserveringVertrek;
                    vertrekLijst[i].AankomstKosten = aankomst.VertrekKosten;
                    gevonden = true;
                }
                
                // With no next guest, a departure inside the window is shown as a departure only
                // by clearing Aankomst.
                if (!gevonden && vertrekLijst[i].Vertrek >= fromdate && vertrekLijst[i].Vertrek <= until && vertrekLijst[i].KlantAankomst == string.Empty)
                {
                    vertrekLijst[i].Aankomst = null;
                }
                // Aankomst is still set here only when the departure lies outside the window,
                // since a null Aankomst makes these comparisons false. The item is then turned
                // into an arrival-only row by moving the departure-side data over.
                if(!gevonden && vertrekLijst[i].Aankomst >= fromdate && vertrekLijst[i].Aankomst <= until && vertrekLijst[i].KlantAankomst == string.Empty)
                {
                    vertrekLijst[i].KlantAankomst = vertrekLijst[i].KlantVertrek;
                    vertrekLijst[i].KlantGegevensAankomst = vertrekLijst[i].KlantGegevensVertrek;
                    vertrekLijst[i].ReserveringAankomst = vertrekLijst[i].ReserveringVertrek;
                    vertrekLijst[i].AankomstKosten = vertrekLijst[i].VertrekKosten;
                    vertrekLijst[i].Vertrek = null;
                    vertrekLijst[i].KlantGegevensVertrek = null;
                    vertrekLijst[i].ReserveringVertrek = null;
                    vertrekLijst[i].KlantVertrek = string.Empty;
                }
                
            }
            var aankomstenZonderVertrek = vertrekLijst.Where(v => v.Aankomst.HasValue && !v.Vertrek.HasValue).ToList();
            // An arrival-only row is dropped from this set when another item on the same
            // accommodation already carries that arrival date, such as a changeover row that
            // picked up this guest.
            aankomstenZonderVertrek.RemoveAll(v => vertrekLijst.Any(a => a.CompareTo(v) != 0 && a.Aankomst.HasValue && a.Aankomst.Value == v.Aankomst.Value && ((AccommodatiePlaceholderWithoutEigenaar)a.AccommodatieDetails).Id == ((AccommodatiePlaceholderWithoutEigenaar)v.AccommodatieDetails).Id));
            // This removes a row whose arrival and departure reservation match while more than one
            // row carries that arrival reservation. It also removes every arrival-only row; the
            // rows kept in aankomstenZonderVertrek are re-added below as new items.
            vertrekLijst.RemoveAll(v => (v.ReserveringAankomst != null && v.ReserveringVertrek != null && v.ReserveringAankomst.Id == v.ReserveringVertrek.Id 
            && vertrekLijst.Where(r => r.ReserveringAankomst != null && r.ReserveringAankomst.Id == v.ReserveringAankomst.Id).Count() > 1)
            || aankomstenZonderVertrek.Any(a => a.CompareTo(v) == 0) || (!aankomstenZonderVertrek.Any(a => a == v) && v.Aankomst.HasValue && !v.Vertrek.HasValue));
            foreach (var aankomstWithoutVertrek in aankomstenZonderVertrek)
            {
                // Only arrivals inside the window are re-added, and their arrival costs come from
                // the source's VertrekKosten.
                if(aankomstWithoutVertrek.Aankomst >= fromdate && aankomstWithoutVertrek.Aankomst <= until)
                {
                    vertrekLijst.Add(new WissellijstItem
                    {
                        Accommodatie = aankomstWithoutVertrek.Accommodatie,
                        AccommodatieDetails = aankomstWithoutVertrek.AccommodatieDetails,
                        Aankomst = aankomstWithoutVertrek.Aankomst.Value.Date,
                        Vertrek = null,
                        KlantAankomst = aankomstWithoutVertrek.KlantAankomst,
                        KlantVertrek = string.Empty,
                        KlantGegevensAankomst = aankomstWithoutVertrek.KlantGegevensAankomst,
                        ReserveringAankomst = aankomstWithoutVertrek.ReserveringAankomst,
                        AankomstKosten = aankomstWithoutVertrek.VertrekKosten
                    });
                }
            }

            var result = new WisselLijst();
            result.AddRange(vertrekLijst);
            // This adds a row for each non-deleted accommodation that has no row yet, and marks it
            // with a reservation occupying it on fromdate.
            if(alleAccomodaties)
            {
                // Only reservations whose Status is in this set are checked for occupancy.
                var mvrItems = new int[] { 0, 1, 2, 16 };
                var accommodaties = _unitOfWork.Accommodatie.FindWhere(a => a.IsDeleted == null).ToList();
                // A reservation occupies fromdate when its dates, or a rule's cost period, start
                // on or before it and end after it. Only fromdate is checked, and IDs repeat once
                // per joined rule row.
                var reserveringsRegels = (from r in _unitOfWork.Reservering.AsNoTracking()
                                          join rr in _unitOfWork.ReserveringRegel.AsNoTracking() on r.ID equals rr.Reservering
                                          where mvrItems.Contains(r.Status) && r.IsDeleted == null
                                          && ((DbFunctions.TruncateTime(r.Aankomstdatum) <= fromdate && DbFunctions.TruncateTime(r.Vertrekdatum) > fromdate)
                                          || (DbFunctions.TruncateTime(rr.KostenVanaf) <= fromdate && DbFunctions.TruncateTime(rr.KostenTotEnMet) > fromdate))
                                          select r.ID).ToList();
                var bezetteReserveringen = _reserveringlijstPlaceholderHelper.CreatePlaceholdersByIds(reserveringsRegels, false, false, true, false, false);
                foreach (var acc in accommodaties)
                {
                    if (!result.Any(w => ((AccommodatiePlaceholderWithoutEigenaar)w.AccommodatieDetails).Id == acc.ID))
                    {
                        var wissellijstItem = new WissellijstItem();
                        wissellijstItem.AccommodatieDetails = _accommodatiePlaceholderHelper.LoadAccommodatie(
                            new AccommodatiePlaceholder(),
                            acc,
                            1,
                            _richEditDocumentServerHelper,
                            _klantPlaceholderHelper,
                            hotelNaam
                        );
                        wissellijstItem.Accommodatie = acc.Naam;
                        // The first occupying reservation with a rule on this accommodation is
                        // attached. When none matches, ReserveringBezet stays unset.
                        var bezetteReservering = bezetteReserveringen.Where(r => r.ReserveringRegels.Any(rr => rr.Accommodatie != null && ((AccommodatiePlaceholderWithoutEigenaar)rr.Accommodatie).Id == acc.ID)).FirstOrDefault();
                        if (bezetteReservering != null)
                        {
                            wissellijstItem.ReserveringBezet = bezetteReservering;
                        }
                        result.Add(wissellijstItem);
                    }


                }
            }

            // This keeps the first of any items that compare equal through CompareTo and preserves
            // order. Each item is checked against every kept item, so the cost grows with the
            // square of the count.
            var final = new WisselLijst();
            foreach (var item in result)
            {
                var gevonden = false;
                foreach (var fin in final)
                {
                    if (fin.CompareTo(item) == 0)
                    {
                        gevonden = true;
                        break;
                    }
                }

                if (!gevonden)
                {
                    final.Add(item);
                }
            }

            //Kijken of er 1 reservering bij ligt van en naar de zelfde accommodatie en deze met elkaar vergelijken
            for(var i2 = final.Count - 1; i2 >= 0; i2--)
            {
                // The loop walks backwards so RemoveAt does not shift unvisited rows. A row whose
                // arrival and departure share one reservation is dropped when another row departs
                // with that reservation.
                if(final[i2].ReserveringAankomst != null && final[i2].ReserveringVertrek != null && final[i2].ReserveringAankomst.Id == final[i2].ReserveringVertrek.Id)
                {
                    if(final.Any(f => f != final[i2] && f.ReserveringVertrek != null && final[i2].ReserveringAankomst.Id == f.ReserveringVertrek.Id))
                    {
                        final.RemoveAt(i2);
                    }
                }
            }

            return final;
        }

        /// <summary>
        /// Single-day variant, in which vanaf serves as both the start and the end of the window.
        /// </summary>
        public WisselLijst CreateWisselLijst(List<Reservering> reserveringen, DateTime vanaf, bool alleAccomodaties)
        {
            return this.CreateWisselLijst(reserveringen, vanaf, vanaf, alleAccomodaties);
        }

        /// <summary>
        /// Only the placeholder helper is disposed, and the cast throws if it does not implement
        /// IDisposable. The unit of work and the other helpers are not disposed here.
        /// </summary>
        public void Dispose()
        {
            ((IDisposable)_reserveringlijstPlaceholderHelper).Dispose();
        }
    }
}
