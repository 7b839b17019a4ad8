/*
 * Stores a batch of booking prices from the request, with all of their external references turned
 * into internal IDs. All the external ids that are needed are gathered first: prices,
 * accommodations, arrangements, groups, and the action ids found inside the JSON lists of used
 * actions and discounts. Each set is passed to the matching Init call on the external-id helper.
 * Each price record is then filled in from its item. Its links are resolved through the helper's
 * GetOrCreate lookups, and the IDs in its action and discount JSON are rewritten to internal IDs.
 * All records are updated together and committed in one go.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.OTA.Classes;
using Garrofen.OTA.Classes.Definitions;
using Garrofen.Shared;
using Newtonsoft.Json;
using ServiceStack;
using ServiceStack.Logging;
using ServiceStack.Text;

namespace Garrofen.Business.Handlers.OTA
{
    public class PricesRequestHandler
        : IHandleAsync<PricesRequest, PricesResponse>
    {
        private readonly IUnitOfWork _unitOfWork;
        private ILog _log;
        private readonly IExternalIdHelper _findByExternalIds;

        public PricesRequestHandler(
            IUnitOfWork unitOfWork,
            IExternalIdHelper findByExternalIds
        )
        {
            _unitOfWork = unitOfWork;
            _findByExternalIds = findByExternalIds;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task<PricesResponse> Handle(PricesRequest message)
        {
            _log.Info(message);

            var priceIds = message.Prices.Select(a => a.ID).ToArray();

            // The ids are compared as strings because the helper's ExternID fields are matched
            // with ToString() values further down.
            var accommodationIds = message.Prices.Select(b => b.AccommodationID.ToString()).ToArray();
            var arrangementIds = message.Prices.Select(b => b.ArrangementID.ToString()).ToArray();
            var groupIds = message.Prices.Select(b => b.GroupID.ToString()).ToArray();

            // Actions and discounts both hold BookingPriceAction entries, so their ids go into one
            // list and a single InitActions call covers both.
            var priceActionIds = message.Prices
                .SelectMany(p =>
                    JsonConvert
                        .DeserializeObject<List<BookingPriceAction>>(p.UsedPriceActions)
                        .Select(u => u.ID.ToString())
                )
                .ToList();

            priceActionIds.AddRange(
                message.Prices
                    .SelectMany(p =>
                        JsonConvert
                            .DeserializeObject<List<BookingPriceAction>>(p.UsedPriceDiscounts)
                            .Select(u => u.ID.ToString())
                    )
                    .ToList()
            );

            _findByExternalIds.InitBookingPrice(priceIds);
            _findByExternalIds.InitAccommodations(accommodationIds.ToArray());
            _findByExternalIds.InitArrangements(arrangementIds.ToArray());
            _findByExternalIds.InitActions(priceActionIds.ToArray());
            _findByExternalIds.InitReservationGroups(groupIds.ToArray());

            // Each price in the request must have a record in this result with the same ExternID;
            // otherwise bookingPrice is null in the loop.
            var priceData = _findByExternalIds.GetOrCreateBookingPrices(priceIds);
            foreach (var item in message.Prices)
            {
                var bookingPrice = priceData.Where(b => b.ExternID == item.ID).FirstOrDefault();

                // A link is only written when the item carries a reference. When the item gives an
                // id but no record matches, FirstOrDefault()?.ID yields null and the link is
                // cleared.
                if (item.AccommodationID != null)
                {
                    bookingPrice.AccommodationID = _findByExternalIds.GetOrCreateAccommodation(accommodationIds)
                        .Where(a => a.ExternID == item.AccommodationID.ToString())
                        .FirstOrDefault()?.ID;
                }

                if (item.ArrangementID != null)
                {
                    bookingPrice.ArrangementID = _findByExternalIds.GetOrCreateArrangement(arrangementIds)
                        .Where(a => a.ExternID == item.ArrangementID.ToString())
                        .FirstOrDefault()?.ID;
                }

                if (item.GroupID != null)
                {
                    bookingPrice.GroupID = _findByExternalIds.GetOrCreateReservationGroup(groupIds)
                        .Where(a => a.ExternID == item.GroupID.ToString())
                        .FirstOrDefault()?.ID;
                }

                bookingPrice.ArrivalDate = item.ArrivalDate;
                bookingPrice.DatumtijdLaatstGewijzigd = item.DatumtijdLaatstGewijzigd;
                bookingPrice.DepartureDate = item.DepartureDate;
                bookingPrice.ExtraBaby = item.ExtraBaby;
                bookingPrice.ExtraChild = item.ExtraChild;
                bookingPrice.ExtraPerson = item.ExtraPerson;
                bookingPrice.ExtraSenior = item.ExtraSenior;
                bookingPrice.IsDeleted = item.IsDeleted;
                bookingPrice.IsPricePerPerson = item.IsPricePerPerson;
                bookingPrice.NoDiscounts = item.NoDiscounts;
                bookingPrice.QuadStay = item.QuadStay;
                bookingPrice.SingleStay = item.SingleStay;
                bookingPrice.TripleStay = item.TripleStay;
                bookingPrice.StandardStay = item.StandardStay;
                bookingPrice.PossibleActionIds = item.PossibleActionIds;
                bookingPrice.PossibleArrangementIds = item.PossibleArrangementIds;
                bookingPrice.AmountAvailable = item.AmountAvailable;

                // Each entry's ID is replaced in place by the internal ID of the action whose
                // ExternID equals it. For example, an entry with ID 42 that matches an action with
                // ExternID "42" and ID 7 is stored as ID 7, and the list is then serialized back.
                var priceAcction = JsonConvert.DeserializeObject<List<BookingPriceAction>>(item.UsedPriceActions);
                foreach (var priceAction in priceAcction)
                {
                    // FirstOrDefault() is dereferenced directly here, so every referenced action
                    // id must be among those passed to InitActions above.
                    priceAction.ID = _findByExternalIds.GetOrCreateAction(priceActionIds.ToArray()).Where(a => a.ExternID == priceAction.ID.ToString()).FirstOrDefault().ID;
                }
                bookingPrice.UsedPriceActions = JsonConvert.SerializeObject(priceAcction);

                // Discounts go through the same external-to-internal ID rewrite as the actions,
                // using the same action lookup.
                var priceDiscounts = JsonConvert.DeserializeObject<List<BookingPriceAction>>(item.UsedPriceDiscounts);
                foreach (var priceDiscount in priceDiscounts)
                {
                    priceDiscount.ID = _findByExternalIds.GetOrCreateAction(priceActionIds.ToArray()).Where(a => a.ExternID == priceDiscount.ID.ToString()).FirstOrDefault().ID;
                }
                bookingPrice.UsedPriceDiscounts = JsonConvert.SerializeObject(priceDiscounts);
            }

            // All records, new and existing, are passed in one UpdateAll call and then saved with
            // a single commit.
            _unitOfWork.BookingPrice.UpdateAll(priceData);

            await _unitOfWork.CommitAsync();

            return new PricesResponse
            {
                Success = true
            };
        }
    }
}
