/*
 * Pushes Booking.com rates for one accommodation when an update request arrives. Handle stops
 * early unless the account for the unit of work's database has Booking.com active, a Booking.com
 * channel setting exists, the accommodation is not deleted and the requested period has not fully
 * passed. Under the OBP pricing model, rates come from a dispatched free-period request whose
 * prices are adjusted by GetPriceWithoutDiscount. Under any other model, single-night rows are
 * read straight from the booking table. A non-empty rate list is handed to the send-prices helper.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Gateways.Interfaces.Account;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers
{
    public class UpdatePriceBookingComRequestHandler : IHandleAsync<UpdatePriceBookingComRequest>
    {
        private readonly ILog _logger;
        private readonly IUnitOfWork _unitOfWork;
        private readonly ISendPricesHelper _sendPricesHelper;
        private readonly IAccountGateway _accountGateway;
        private readonly IDispatcher _dispatcher;

        public UpdatePriceBookingComRequestHandler(IUnitOfWork unitOfWork, ISendPricesHelper sendPricesHelper, IAccountGateway accountGateway, IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
            _sendPricesHelper = sendPricesHelper;
            _unitOfWork = unitOfWork;
            _accountGateway = accountGateway;
            _logger = LogManager.GetLogger(GetType());
        }

        public async Task Handle(UpdatePriceBookingComRequest message)
        {
            _logger.Info("UpdatePriceBookingComRequestHandler", message);

            // The account is matched by comparing its Database to the unit of work's database
            // name, and the first match is used.
            var account = _accountGateway.GetAccounts().Where(x => x.Database == _unitOfWork.DatabaseName).FirstOrDefault();

            if ((account == null) || !account.IsBookingComActive)
            {
                _logger.Warn($"Not updating rates and restrictions because Booking.com integration is not activated in account for {_unitOfWork.DatabaseName}");
                return;
            }

            // This checks for any Booking.com channel setting in the database, not only one
            // belonging to the requested accommodation.
            if (!_unitOfWork.AccommodatieChannelSetting.AsNoTracking().Any(x => x.ChannelType == (int)ChannelType.BookingCom))
            {
                return;
            }

            var accommodatie = _unitOfWork.Accommodatie
                                .IncludeOptimized(x => x.AccommodatieChannelSettings)
                                .Where(x => x.IsDeleted == null && x.ID == message.UpdateChannel.AccommodationId)
                                .FirstOrDefault();

            if (accommodatie == null)
            {
                return;
            }

            // A period whose end lies before today has nothing left to send, so the handler
            // returns without querying rates.
            if (message.UpdateChannel.Until < DateTime.Now.Date)
            {
                return;
            }

            var from = message.UpdateChannel.From;
            // Only the rate query starts at today; the helper is still given the request's own
            // From and Until.
            if (from < DateTime.Now.Date)
                from = DateTime.Now.Date;

            if (account.BookingComPricingModel == BookingComPricingModel.OBP)
            {
                var bookingComIdentifier = accommodatie.AccommodatieChannelSettings.Where(s => s.ChannelType == (int)ChannelType.BookingCom && !string.IsNullOrWhiteSpace(s.ChannelAccommodatieIdentifier)).FirstOrDefault();
                var rates = new List<Boekingstabel>();

                //Set default allowed actions
                var allowedActions = await _unitOfWork.Actie.FindWhere(a => a.MeenemenInBellVillaTor == true).Select(a => a.ID).ToListAsync();

                // With MinAantalPersonen 3 and Slaapplaatsen 3, personen becomes 3 and Adults 3.
                // With a minimum of 4 and 6 places, personen stays 2 and Adults is Math.Max(2, 4)
                // = 4.
                var personen = 2;
                if (accommodatie.MinAantalPersonen == accommodatie.Slaapplaatsen)
                    personen = accommodatie.MinAantalPersonen ?? 2;

                // A master accommodation is priced through its reservation group (ID 0 when the
                // group is null) with no object ID. Any other accommodation is priced by its own
                // ID with an empty group list.
                var response = await _dispatcher.DispatchWithResultAsync(new GetFreePeriodsMelrevanRequest()
                {
                    // Gebruik standaard de meest gangbare prijs welke afhankelijk is van het aantal slapen.
                    Adults = Math.Max(personen, accommodatie.MinAantalPersonen ?? 2),
                    ForceGroup = accommodatie.IsMaster,
                    Group = accommodatie.IsMaster ? new List<int> { accommodatie.ReserveringGroepID ?? 0 } : new List<int>(),
                    ObjectId = accommodatie.IsMaster ? (int?)null : accommodatie.ID,
                    From = from,
                    Until = message.UpdateChannel.Until,
                    forceUntil = true,
                    AllowedDiscounts = allowedActions,
                    ForceDirectBookTable = true
                });

                // Each free-period result is converted to a Boekingstabel so that both pricing
                // branches pass the same type to the helper.
                rates = response.ConvertAll(c => (Boekingstabel)c);
                rates.ForEach(p =>
                {
                    // PrijsWaarde is overwritten in place, so the rates sent carry the adjusted
                    // price.
                    p.PrijsWaarde = GetPriceWithoutDiscount(p, allowedActions);
                });

                if (rates.Any())
                {
                    await _sendPricesHelper.SendPricesAsync(ChannelType.BookingCom, rates, accommodatie, message.UpdateChannel.From, message.UpdateChannel.Until);
                }
            }
            else
            {
                // Only rows with no arrangement and a one-night stay, dated from the clamped start
                // through Until and not deleted, are sent.
                var rates = await _unitOfWork.Boekingstabel.AsNoTracking().Where(b => b.AccommodatieID == message.UpdateChannel.AccommodationId && b.ArrangementID == null && b.AantalNachten == 1 && b.Datum >= @from && b.Datum <= message.UpdateChannel.Until && b.IsDeleted == null).ToListAsync();

                if (rates.Any())
                {
                    await _sendPricesHelper.SendPricesAsync(ChannelType.BookingCom, rates, accommodatie, message.UpdateChannel.From, message.UpdateChannel.Until);
                }
            }
        }

        /// <summary>
        /// Adds back the value of every action whose key is not among the allowed IDs. Example:
        /// PrijsWaarde 90 with actions {5: 10, 7: 15} and allowed [5] gives 90 + 15 = 105. Null
        /// Actions leaves the price unchanged.
        /// </summary>
        private static decimal GetPriceWithoutDiscount(Boekingstabel item, List<int> allowedActions)
        {
            var price = item.PrijsWaarde;
            if (item.Actions != null)
            {
                foreach (var itemAction in item.Actions)
                {
                    if (!allowedActions.Contains(itemAction.Key))
                    {
                        price = price + itemAction.Value;
                    }
                }
            }
            return price;
        }
    }
}
