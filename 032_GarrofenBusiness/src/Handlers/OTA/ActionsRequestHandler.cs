/*
 * Copies a batch of incoming action records onto stored action entities and saves them together.
 * The message's external ids prime the id helper, which also loads languages, and the helper then
 * returns an entity for every id, whether it already exists or is new. Each item's fields are
 * copied onto its entity, and its per-language descriptions are reconciled through the merge
 * helper. One commit after the loop saves the whole batch.
 */
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.OTA.Classes;
using LinqKit;
using ServiceStack.FluentValidation;
using ServiceStack.Logging;
using Definitions = Garrofen.OTA.Classes.Definitions;

namespace Garrofen.Business.Handlers.OTA
{
    public class ActionsRequestHandler : IHandleAsync<ActionsRequest, Definitions.ActionsResponse>
    {
        private readonly IUnitOfWork _unitOfWork;
        private ILog _log;
        private readonly IExternalIdHelper _findByExternalIds;
        private readonly IMergeSubcollections _mergeSubcollections;

        public ActionsRequestHandler(IUnitOfWork unitOfWork, IExternalIdHelper findByExternalIds, IMergeSubcollections mergeSubcollections)
        {
            _mergeSubcollections = mergeSubcollections;
            _findByExternalIds = findByExternalIds;
            _unitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task<Definitions.ActionsResponse> Handle(ActionsRequest message)
        {
            _log.Info(message);
            // The ids are collected once so the helper can be primed and queried for the whole
            // batch rather than once per item.
            string[] externId = message.Actions.Select(a => a.Id).ToArray();
            _findByExternalIds.InitActions(externId, false);
            _findByExternalIds.InitLanguages(true);
            
            _unitOfWork.SetForBulkOperations();
            var acts = _findByExternalIds.GetOrCreateAction(externId);

            foreach (var item in message.Actions)
            {
                // Entities are matched by external id. If the message repeats an id, both items
                // write to the same entity and the later item's values remain.
                var act = acts.FirstOrDefault(a => a.ExternID == item.Id);
                act.Naam = item.Name;
                act.Actiefdagen = item.ActiveDays;
                act.ActieVanaf = item.ActiveFrom;
                act.ActieTotEnMet = item.ActiveUntil;
                act.AantalNachtenVoorAankomst = item.MaxDaysBeforeArrival;
                act.MinAantalNachtenVoorAankomst = item.MinDaysBeforeArrival;
                act.MagCombineren = item.CanCombine;
                act.CouponCode = item.CouponCode;
                act.CouponCodeVereist = item.CouponCodeRequired;
                act.DatumtijdLaatstGewijzigd = item.DateChanged;
                act.IsDeleted = item.IsDeleted;
                act.IsKorting = item.IsDiscount;
                act.Soort = item.Kind;
                act.MaxAantalNachten = item.MaxNights;
                act.MinAantalNachten = item.MinNights;
                act.Optioneel = item.Optional;
                act.StaffelCumulatief = item.ScaleCumulative;
                act.Waarde = item.Value;
                act.WaardeSoort = item.ValueKind;
                act.Kortingperiode1.Vanaf = item.DiscountPeriod.From;
                act.Kortingperiode1.TotEnMet = item.DiscountPeriod.Until;
                // A fixed-price discount period is stored with row number -1, and any other period
                // with 0.
                act.Kortingperiode1.Regelnummer = item.DiscountPeriod.IsFixedPrice ? -1 : 0;
                act.Kortingperiode1.Percentage = item.DiscountPeriod.PercentageDiscount;
                
                // Descriptions are matched by language ID. Stored descriptions whose language no
                // longer appears are deleted, matching ones are overwritten, and descriptions for
                // new languages are created.
                _mergeSubcollections.MergeCollections(act.ActieOmschrijving, item.Descriptions,
                    (a, b) => a.Land == _findByExternalIds.GetOrCreateLanguage(b.LanguageId).ID,
                    (a, b) =>
                    {
                        a.Land = _findByExternalIds.GetOrCreateLanguage(b.LanguageId).ID;
                        a.Omschrijving = b.Description;
                        // While the action's ID is still 0 there is no key value to copy, so the
                        // description is linked through the navigation reference instead of the
                        // foreign key.
                        if (act.ID == 0)
                        {
                            a.Actie1 = act;
                        }
                        else
                            a.Actie = act.ID;
                        _unitOfWork.ActieOmschrijving.Update(a);
                    }, a =>
                    {
                        // Navigation references are cleared before the delete is registered.
                        a.Actie1 = null;
                        a.Taal = null;
                        _unitOfWork.ActieOmschrijving.Delete(a);
                    });
                
                _unitOfWork.Actie.Update(act);
            }
            // Change detection runs once, after every item has been updated, and is followed by a
            // single commit. The response is returned only after that commit finishes and always
            // reports success.
            _unitOfWork.DetectChanges();
            await _unitOfWork.CommitAsync();
            return new Definitions.ActionsResponse
            {
                Success = true
            };
        }
    }
}
