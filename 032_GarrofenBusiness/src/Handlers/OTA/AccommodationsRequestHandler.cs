/*
 * Imports a batch of OTA accommodation records into the data store, matching each one to an
 * existing entity by its external ID. The handler first collects the external IDs of the
 * accommodations, owners, reservation groups and costs in the request, and initialises the
 * external-ID helper for those kinds along with countries and languages. It then gets or creates
 * the accommodation and owner entities. Inside one read-uncommitted transaction it copies each
 * record's fields onto its entity, resolves its references, and reconciles its descriptions,
 * images and costs through the merge helper. Changes are detected and committed before a success
 * response is returned.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.OTA.Classes;
using Garrofen.OTA.Classes.Definitions;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers.OTA
{
    /// <summary>
    /// Asynchronous handler that turns an AccommodationsRequest into an AccommodationsResponse. Its
    /// result carries only a success flag.
    /// </summary>
    public class AccommodationsRequestHandler : IHandleAsync<AccommodationsRequest, AccommodationsResponse>
    {        
        /// <summary>
        /// Gives access to the transaction, repositories and change detection for the whole import.
        /// </summary>
        readonly IUnitOfWork _unitOfWork;        
        ILog _log;
        /// <summary>
        /// Maps external IDs from the request to database entities, creating them where needed.
        /// </summary>
        readonly IExternalIdHelper _ExternalIdHelper;
        /// <summary>
        /// Reconciles an entity's child collection against the incoming list, using the match,
        /// update and delete callbacks it is given.
        /// </summary>
        readonly IMergeSubcollections _mergeSubcollections;

        /// <summary>
        /// The helper comes in as findByExternalIds and is stored as _ExternalIdHelper.
        /// </summary>
        public AccommodationsRequestHandler(IUnitOfWork unitOfWork, IExternalIdHelper findByExternalIds, IMergeSubcollections mergeSubcollections)
        {
            this._mergeSubcollections = mergeSubcollections;
            this._ExternalIdHelper = findByExternalIds;
            this._unitOfWork = unitOfWork;            
            // The logger is keyed on the runtime type of the handler.
            this._log = LogManager.GetLogger(GetType());
        }
        public async Task<AccommodationsResponse> Handle(AccommodationsRequest message)
        {
            // The whole incoming message is logged before anything is changed.
            _log.Info(message);
            // 1. eerst acomodaties ophalen op externid
            // 2. eerst visitors:  tijdelijk niet                 
            // 3. Overige velden toevoegen in 
            var ids = message.Accommodations.Select(a => a.Id).ToArray();
            // Owner, group and cost IDs are gathered up front so that each kind can be initialised
            // once in the helper, not once per accommodation.
            var ownerIds = message.Accommodations.Select(a => a.Owner).ToArray();
            var groupIds = message.Accommodations.Select(a => a.GroupId).ToArray();
            // Flattens the cost IDs of all accommodations into one array, so a cost shared by two
            // accommodations appears twice.
            var costIds = message.Accommodations.SelectMany(a => a.Costs.Select(
                c => c.CostId
                )).ToArray();
            var specialCosts = new HashSet<string>
            {
                "Type of accommodation",
                "Number of bedrooms",
                "Number of bathrooms",
                "Special",
                "Travel party"
            };



            // create accomodations
            _ExternalIdHelper.InitAccommodations(ids, false);
            // Every Init call runs before the GetOrCreate calls below and inside the loop, which
            // look entities up through the helper.
            _ExternalIdHelper.InitGuests(ownerIds, true);
            _ExternalIdHelper.InitCountries(true);
            _ExternalIdHelper.InitLanguages(true);
            _ExternalIdHelper.InitCosts(costIds, true);
            _ExternalIdHelper.InitReservationGroups(groupIds, true);

            // get accommodations for transaction
            var accs = _ExternalIdHelper.GetOrCreateAccommodation(ids);
            // Owners are fetched in one batch and matched per accommodation by ExternID below.
            var owners = _ExternalIdHelper.GetOrCreateGuest(ownerIds);


            // Binnen 1 transactie gebeurt het mergen
            using (var tran = _unitOfWork.BeginTransaction(System.Data.IsolationLevel.ReadUncommitted))
            {
                // Bulk mode is set inside the transaction, before any entity is changed.
                _unitOfWork.SetForBulkOperations();                    
                foreach (var item in message.Accommodations)
                {
                    // Each request item is paired with its entity by external ID, with a linear
                    // search for each item.
                    var acc = accs.FirstOrDefault(a => a.ExternID == item.Id);                                                                           
                    // IMPOSSIBLE TO GET FALSE HERE, GUARANTEED ACCO EXIST
                    acc.Naam = item.Name;                                                
                    // An enum-to-enum cast maps by numeric value, so the request and data enums
                    // have to share their underlying numbers.
                    acc.AccommodationAvailability = (Data.Models.AccommodationAvailability)item.AccommodationAvailability;                        
                    acc.Adres = item.Address;
                    acc.Aankomsttijd = item.ArrivalTime;
                    acc.LinkedAccommodations = item.LinkedAccommodations;
                    acc.AantalHuisdieren = item.NumberOfPetsAllowed;
                    acc.OnlineBeschikbaar = item.OnlineAvailable;
                    acc.OnlineBoekenTotEnMet = item.OnlineAvailableUntil;
                    acc.HuisdierenToegestaan = item.PetsAllowed;                       
                    acc.AanbetalingsBedrag = item.PrePaymentAmount;
                    acc.Plaats = item.City;
                    acc.Code = item.Code;
                    acc.KleurInPlanbord = item.Color;
                    acc.ColorHeader = item.ColorHeader;
                    acc.BeschikbaarInEigenarenOmgeving = item.OwnerShowInPortal;
                    acc.DatumtijdLaatstGewijzigd = item.DateChanged;
                    acc.Vertrektijd = item.DepartureTime;
                    acc.ExludeFromReports = item.ExludeFromReports;
                    acc.VrijVeld1 = item.FreeField1;
                    acc.VrijVeld2 = item.FreeField2;
                    acc.VrijVeld3 = item.FreeField3;
                    acc.VrijVeld4 = item.FreeField4;
                    acc.VrijVeld5 = item.FreeField5;                        
                    acc.GeoCode = item.GeoCode;
                    acc.MinAantalPersonen = item.MinGuestCount;
                    acc.IsDeleted = item.IsDeleted;
                    acc.IsMaster = item.IsMaster;
                    acc.IsObject = item.IsObject;
                    acc.SpecificatieCode = item.SpecificationCode;
                    acc.OmzetEigenaarTonen = item.OwnerCanSeeRevenue;                        
                    acc.Locatie = item.Location;
                    acc.Memo = item.Memo;
                    acc.Slaapplaatsen = item.NumberOfBeds;
                    acc.AfrekenenUitPoule = item.OwnerPouleRevenu;
                    acc.AanbetalingsPercentage = item.PrePaymentPercentage;
                    acc.UrlWebsite = item.UrlWebsite;
                    acc.Postcode = item.Zipcode;

                    // An empty or whitespace owner, country or group ID clears the foreign key to
                    // null instead of keeping the old value.
                    if (!string.IsNullOrWhiteSpace(item.Owner)) acc.Eigenaar = owners.FirstOrDefault(g=> g.ExternID==item.Owner).ID; else acc.Eigenaar = null;                        
                    if (!string.IsNullOrWhiteSpace(item.CountryId)) acc.LandID = _ExternalIdHelper.GetOrCreateCountry(item.CountryId).ID; else acc.LandID = null;
                    // The helper is given every group ID in the request, and the entity for this
                    // item's group is then picked by ExternID.
                    if (!string.IsNullOrWhiteSpace(item.GroupId)) acc.ReserveringGroepID = _ExternalIdHelper.GetOrCreateReservationGroup(groupIds).FirstOrDefault(g => g.ExternID == item.GroupId).ID; else acc.ReserveringGroepID = null;

                    // Descriptions are matched on language, so each accommodation keeps at most
                    // one description per language that the request sends.
                    _mergeSubcollections.MergeCollections(acc.AccommodatieLand, item.Descriptions,

                        (x, y) =>
                        {
                            // The request gives a language external ID, which is turned into a
                            // database ID here before it is compared.
                            return x.Land == _ExternalIdHelper.GetOrCreateLanguage(y.LanguageId).ID;
                        },
                        (x, y) =>
                        {                                
                            x.Land = _ExternalIdHelper.GetOrCreateLanguage(y.LanguageId).ID;
                            x.Omschrijving = y.Description;                                
                            // An ID of 0 marks an accommodation that has not been saved yet, so
                            // the child is linked through the navigation property because there is
                            // no key to set.
                            if (acc.ID == 0) x.Accommodatie1 = acc; else x.Accommodatie = acc.ID;
                            _unitOfWork.AccommodatieLand.Update(x);                                
                        },
                        (x) =>
                        {
                            // Both navigation references are cleared before the row is deleted.
                            x.Accommodatie1 = null;
                            x.Taal = null;
                            _unitOfWork.AccommodatieLand.Delete(x);
                        });

                    _mergeSubcollections.MergeCollections(acc.AccommodatieAfbeelding, item.Images,

                        (x, y) =>
                        {
                            // Images match on name, order number and image byte length. Two images
                            // with null data count as equal, because both lengths are null.
                            return x.Naam == y.Naam && x.OrderNumber == y.OrderNumber && x.Afbeelding?.Length == y.Afbeelding?.Length;
                        },
                        (x, y) =>
                        {
                            x.Naam = y.Naam;
                            x.Beschrijving = y.Beschrijving;
                            x.OrderNumber = y.OrderNumber;
                            x.Afbeelding = y.Afbeelding;
                            if (acc.ID == 0) x.Accommodatie1 = acc;
                            else x.Accommodatie = acc.ID;                                
                            _unitOfWork.AccommodatieAfbeelding.Update(x);                                                               
                        },
                        (x) =>
                        {
                            _unitOfWork.AccommodatieAfbeelding.Delete(x);
                        });

                    _mergeSubcollections.MergeCollections(acc.AccommodatieKosten, item.Costs,

                        (x, y) =>
                        {
                            // ConditionValue is not part of the match. For example, a row with the
                            // same cost, condition, field and type but a value of 5 instead of 3
                            // is updated in place rather than deleted and added again.
                            return x.ExtraKosten == _ExternalIdHelper.GetOrCreateCost(new[] { y.CostId }).First().ID &&
                            x.Conditie == y.Condition &&
                            x.ConditieVeld == y.ConditionField &&
                            x.ConditieType == y.ConditionType;
                        },
                        (x, y) =>
                        {
                            x.ExtraKosten = _ExternalIdHelper.GetOrCreateCost(new[] { y.CostId }).First().ID;
                            x.ConditieWaarde = y.ConditionValue;
                            x.ConditieType = y.ConditionType;
                            x.Conditie = y.Condition;
                            x.ConditieVeld = y.ConditionField;
                            if (acc.ID == 0) x.Accommodatie1 = acc; else x.Accommodatie = acc.ID;
                            _unitOfWork.AccommodatieKosten.Update(x);
                        },
                        (x) =>
                        {
                            _unitOfWork.AccommodatieKosten.Delete(x);
                        });

                    // The accommodation itself is marked for update after its child collections
                    // have been reconciled.
                    _unitOfWork.Accommodatie.Update(acc);                                                        

                }
                // Changes are detected once for the whole batch, then the unit of work is
                // committed, and only then the transaction.
                _unitOfWork.DetectChanges();
                await _unitOfWork.CommitAsync();
                tran.Commit();                    
            }

            // Success is always true when this line is reached, since any failure above leaves the
            // method through an exception.
            return new AccommodationsResponse()
            {
                Success = true
            };
        }
    }
}
