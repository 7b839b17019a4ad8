/*
 * Picks the promotions (Actie) that need no coupon and apply to a stay at one accommodation, given
 * arrival, departure, booking date and guest counts. An optional tour operator resolves to an id,
 * and its TouroperatorActions rows add, exclude or exclusively keep actions. One query filters the
 * candidates. The operator exclusions are applied next, and then combinability rules choose the
 * returned list. Discount periods and ActieStaffel rows are attached to the chosen actions at the
 * end.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using ServiceStack;
using ServiceStack.Caching;
using ServiceStack.Logging;
using ServiceStack.Web;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Garrofen.Business.Handlers
{
    public class GetCurrentActionWithoutCouponHandler : IHandle<GetCurrentActionWithoutCoupon, List<Actie>>
    {
        private readonly ILog _logger;

        private readonly IUnitOfWork _UnitOfWork;

        public GetCurrentActionWithoutCouponHandler(IUnitOfWork unitOfWork)
        {

            _UnitOfWork = unitOfWork;
            _logger = LogManager.GetLogger(GetType());
        }

        public List<Actie> Handle(GetCurrentActionWithoutCoupon message)
        {
            _logger.Info("GetCurrentActionWithoutCouponHandler", message);

            // Only date parts are used, so arriving on the 10th and leaving on the 14th gives 4
            // nights.
            var aantalNachten = (int)(message.Departure.Date - message.Arrival.Date).TotalDays;
            // This is the lead time from booking to arrival: booked on the 1st for arrival on the
            // 10th gives 9.
            var aantalNachtenVoorAankomst = (int)(message.Arrival.Date - message.Date.Date).TotalDays;
            var datenow = message.Date.Date;
            var dag = message.Arrival.DayOfWeek.ToDagenVanDeWeek();
            int? touroperatorId = null;
            if (!string.IsNullOrWhiteSpace(message.Touroperator))
            {
                // Matches by id as text, or case-insensitively by name or channel manager code,
                // and the first match wins. With no match touroperatorId stays null.
                var touroperator = _UnitOfWork.Touroperator.AsNoTracking().Where(t => t.ID.ToString() == message.Touroperator || t.Naam.ToLower() == message.Touroperator.ToLower() || t.ChannelManagerCode.ToLower() == message.Touroperator.ToLower()).FirstOrDefault();
                if (touroperator != null)
                {
                    touroperatorId = touroperator.ID;
                }
            }

            // When touroperatorId is null the predicate is false for every row, so the list is
            // empty and no add or remove rules apply.
            var allTouroperatorActions = _UnitOfWork.TouroperatorActions.FindWhere(t => touroperatorId != null && t.TouroperatorId == touroperatorId).ToList();
            var alsoSelect = allTouroperatorActions.Where(t => t.TourOperatorActionType == TourOperatorActionType.AddToReservation || t.TourOperatorActionType == TourOperatorActionType.AddToReservationAndRemoveAllOther).Select(t => t.ActionID).ToList();

            // For the night count and lead-time bounds, null or 0 means no limit. The arrival
            // weekday flag must be set in Actiefdagen unless AlleenOverVerblijfPeriode is true.
            // Soort 3 and optional actions pass only when the operator adds them. Soort 1 needs
            // babies, children or seniors for WaardeSoort 1, 2 or 3. For AlleenOverVerblijfPeriode
            // actions the discount period must overlap the stay.
            var actions = _UnitOfWork.ActieAccommodatie.IncludeOptimizedByPath("Actie1")
                .Cast<ActieAccommodatie>()
                .Where(a => a.Actie1.IsDeleted == null && a.Actie1.IsKorting == false &&
                ((a.Actie1.MinAantalNachten == null || a.Actie1.MinAantalNachten == 0 || a.Actie1.MinAantalNachten <= aantalNachten) &&
                 (a.Actie1.MaxAantalNachten == null || a.Actie1.MaxAantalNachten == 0 || a.Actie1.MaxAantalNachten >= aantalNachten) &&
                 (a.Actie1.AantalNachtenVoorAankomst == null || a.Actie1.AantalNachtenVoorAankomst == 0 ||
                  a.Actie1.AantalNachtenVoorAankomst >= aantalNachtenVoorAankomst))
                && (a.Actie1.MinAantalNachtenVoorAankomst == null || a.Actie1.MinAantalNachtenVoorAankomst <= aantalNachtenVoorAankomst)
                && (a.Actie1.AlleenOverVerblijfPeriode || ((DagenVanDeWeek)a.Actie1.Actiefdagen & dag) == dag)
                && a.Actie1.ActieVanaf <= datenow && a.Actie1.ActieTotEnMet >= datenow
                && (a.Actie1.Soort == 0 ||
                    a.Actie1.Soort == 4 ||
                    (a.Actie1.Soort == 3 && alsoSelect.Contains(a.Actie)) ||
                    (a.Actie1.Soort == 1 && a.Actie1.WaardeSoort == 1 &&
                     message.NumberOfBabies > 0) ||
                    (a.Actie1.Soort == 1 &&
                     a.Actie1.WaardeSoort == 2 && message.NumberOfChildren > 0) ||
                    (a.Actie1.Soort == 1 &&
                     a.Actie1.WaardeSoort == 3 && message.NumberOfSeniors > 0))
                && a.Accommodatie == message.AccommodationId
                && a.Actie1.CouponCodeVereist == false
                && (a.Actie1.Optioneel == false || alsoSelect.Contains(a.Actie))
                && ((a.Actie1.AlleenOverVerblijfPeriode == false &&
                     (a.Actie1.Kortingperiode1.Vanaf <= message.Arrival.Date &&
                      a.Actie1.Kortingperiode1.TotEnMet >= message.Arrival.Date ||
                      a.Actie1.Kortingperiode1.Vanaf < message.Departure.Date &&
                      a.Actie1.Kortingperiode1.Vanaf > message.Departure.Date)) ||
                    (a.Actie1.AlleenOverVerblijfPeriode == true &&
                     a.Actie1.Kortingperiode1.Vanaf <= message.Departure.Date &&
                     message.Arrival.Date <= a.Actie1.Kortingperiode1.TotEnMet)))
                .Select(a => a.Actie1);

            // Earlier-starting actions come first; this order decides which action wins the
            // combinability step below.
            actions = actions.OrderBy(a => a.ActieVanaf).ThenBy(a => a.AantalNachtenVoorAankomst).ThenBy(a => a.AantalNachtenVoorAankomst == null);

            var actieLijst = new List<Actie>();

            var items = actions.ToList();

            foreach (var ta in allTouroperatorActions)
            {
                // If this channel has an 'Exclude' associated
                if (ta.TourOperatorActionType == TourOperatorActionType.RemoveFromReservation)
                {
                    items.RemoveAll(a => a.ID == ta.ActionID);
                }

                // If this channel has an 'Also Select' associated
                if (ta.TourOperatorActionType == TourOperatorActionType.AddToReservationAndRemoveAllOther)
                {
                    // In exclusive mode every candidate not in alsoSelect is dropped.
                    items.RemoveAll(a => !alsoSelect.Contains(a.ID));
                }
            }

            // With several candidates, a non-combinable first action is returned alone. A single
            // candidate takes the else branch and is added.
            if (items.Count() > 1 && !items.First().MagCombineren)
            {
                actieLijst.Add(items.First());
            }
            else
            {
                foreach (var actie in items)
                {
                    // After the first action is added, non-combinable actions are skipped, and
                    // once a non-combinable action is in the list nothing more is added. For
                    // example, A (combinable), B (not), C (combinable) gives A and C.
                    if (actieLijst.Count != 0 && (actieLijst.Any(r => !r.MagCombineren) || !actie.MagCombineren))
                    {
                        continue;
                    }

                    actieLijst.Add(actie);
                }
            }

            // Get all Kortingperiode
            var kortingPeriodeIds = items.Where(x => x.KortingPeriode != 0).Select(x => x.KortingPeriode).ToList();
            // Periods are fetched for the ids of all remaining items, but they are assigned only
            // to the chosen actions. A KortingPeriode of 0 means none, and Kortingperiode1 is then
            // left unchanged.
            var kortingPeriode = _UnitOfWork.Kortingperiode.AsNoTracking().Where(x => kortingPeriodeIds.Contains(x.ID));
            foreach (var actie in actieLijst)
            {
                if (actie.KortingPeriode != 0)
                {
                    actie.Kortingperiode1 = kortingPeriode.Where(x => x.ID == actie.KortingPeriode).FirstOrDefault();
                }
            }

            // Get all ActieStaffel
            var actieIds = items.Select(x => x.ID).ToList();
            // Each chosen action gets its own ActieStaffel rows, and the list is empty when it has
            // none.
            var actieStaffel = _UnitOfWork.ActieStaffel.AsNoTracking().Where(x => actieIds.Contains(x.Actie));
            foreach (var actie in actieLijst)
            {
                actie.ActieStaffel = actieStaffel.Where(x => x.Actie == actie.ID).ToList();
            }

            return actieLijst;
        }
    }
}
