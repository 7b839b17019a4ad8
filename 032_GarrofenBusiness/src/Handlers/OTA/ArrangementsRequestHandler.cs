/*
 * Copies a batch of incoming arrangement records onto stored arrangement entities. The helper is
 * primed with the message's external ids and with the languages, and then returns existing or
 * newly created entities. Each item's fields are copied over, its per-language descriptions are
 * merged, and the whole batch is committed once after the loop.
 */
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.OTA.Classes;
using ServiceStack.Logging;
using Definitions = Garrofen.OTA.Classes.Definitions;

namespace Garrofen.Business.Handlers.OTA
{
    public class ArrangementsRequestHandler : IHandleAsync<Garrofen.OTA.Classes.ArrangementsRequest, Definitions.ArrangementsResponse>
    {
        private readonly IUnitOfWork _unitOfWork;
        private ILog _log;
        private readonly IExternalIdHelper _findByExternalIds;
        private readonly IMergeSubcollections _mergeSubcollections;

        public ArrangementsRequestHandler(IUnitOfWork unitOfWork, IExternalIdHelper findByExternalIds, IMergeSubcollections mergeSubcollections)
        {
            _mergeSubcollections = mergeSubcollections;
            _findByExternalIds = findByExternalIds;
            _unitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task<Definitions.ArrangementsResponse> Handle(Garrofen.OTA.Classes.ArrangementsRequest message)
        {
            _log.Info(message);
            string[] externId = message.Arrangements.Select(a => a.Id).ToArray();
            _findByExternalIds.InitArrangements(externId, false);
            _findByExternalIds.InitLanguages(true);

            _unitOfWork.SetForBulkOperations();
            var arrs = _findByExternalIds.GetOrCreateArrangement(externId);

            foreach (var item in message.Arrangements)
            {
                // The lookup is by external id, so repeated ids in the message update one entity,
                // and the last item's values win.
                var arr = arrs.FirstOrDefault(a => a.ExternID == item.Id);
                arr.Naam = item.Name;
                arr.AankomstVanaf = item.ArrivalFrom;
                arr.AankomstTotEnMet = item.ArrivalUntil;
                arr.IsAccommodationIncluded = item.IsAccommodationIncluded;
                arr.BoekVanaf = item.BookFrom;
                arr.BoekTotEnMet = item.BookUntil;
                arr.DatumtijdLaatstGewijzigd = item.DateChanged;
                arr.KortingHuur = item.Discount;
                arr.Actiefdagen = item.EnabledDays;
                arr.IsDeleted = item.IsDeleted;
                // Example: IsFixedPrice true stores FixedTotalPrice, and false stores FixedPrice.
                arr.PriceType = item.IsFixedPrice ? Data.Models.PriceType.FixedTotalPrice : Data.Models.PriceType.FixedPrice;
                arr.MaxAantalNachten = item.MaxNights;
                arr.MinAantalNachten = item.MinNights;
                arr.AantalPersonen = item.NumberOfPersons;
                arr.PrijsArrangement = item.Price;
                // Descriptions are matched on Taal against the resolved language ID. Unmatched
                // stored rows are deleted, matched rows are overwritten, and new languages get new
                // rows.
                _mergeSubcollections.MergeCollections(arr.ArrangementLand, item.Descriptions,
                    (a, b) => a.Taal == _findByExternalIds.GetOrCreateLanguage(b.LanguageId).ID,
                    (a, b) =>
                    {
                        a.Taal = _findByExternalIds.GetOrCreateLanguage(b.LanguageId).ID;
                        a.Omschrijving = b.Description;
                        // An arrangement whose ID is still 0 has no key to copy, so the row links
                        // to it through the navigation reference.
                        if (arr.ID == 0)
                        {
                            a.Arrangement1 = arr;
                        }
                        else
                            a.Arrangement = arr.ID;
                        
                        _unitOfWork.ArrangementLand.Update(a);
                    }, a =>
                    {
                        // Both navigation references are cleared before the row is marked for
                        // deletion.
                        a.Arrangement1 = null;
                        a.Taal1 = null;
                        _unitOfWork.ArrangementLand.Delete(a);
                    });
                _unitOfWork.Arrangement.Update(arr);
            }
            // Changes are detected and committed once for the whole batch. Success is reported
            // only after the commit finishes.
            _unitOfWork.DetectChanges();
            await _unitOfWork.CommitAsync();
            return new Definitions.ArrangementsResponse
            {
                Success = true
            };
        }
    }
}
