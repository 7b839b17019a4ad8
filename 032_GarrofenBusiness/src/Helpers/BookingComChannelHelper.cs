/*
 * Pushes an accommodation's prices, restrictions and promotions to Booking.com through gateways
 * made by the injected factories, and records each outcome as a sync event. SendPricesAsync is the
 * entry point for prices. It finds the accommodation's Booking.com channel setting, checks that
 * the account for the current database has Booking.com switched on, loads the configured rate plan
 * codes to skip into _skipRateplans, and then picks a path by the account's pricing model. The LOS
 * path clears restrictions and then sends length-of-stay records, while the other path sends daily
 * rates and then restrictions. The private senders read _skipRateplans, so they rely on
 * SendPricesAsync having filled it first.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Rateplan = Garrofen.Data.Models.Rateplan;
using Garrofen.Events;
using Garrofen.Events.Accommodations;
using Garrofen.Gateways.Interfaces.Account;
using Garrofen.Gateways.Interfaces.ChannelManagers;
using Garrofen.ReserveringsProgramma.Webservices.ReserveringenWebReference;
using Garrofen.Shared;
using Microsoft.Extensions.Configuration;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using ChannelType = Garrofen.Data.Models.ChannelType;

namespace Garrofen.Business.Helpers
{
    public class BookingComChannelHelper : ChannelHelperBase
    {
        private readonly IUpdateRatesGatewayFactory _updateRatesGatewayFactory;
        private readonly IUpdateAvailabilityGatewayFactory _updateAvailabilityGatewayFactory;
        private readonly IPublishEvent _eventPublisher;
        private readonly IAccountGateway _accountGateway;
        private readonly IConfiguration _configuration;

        public BookingComChannelHelper(IUnitOfWork unitOfWork, IAccommodationController accommodationController, 
            ISettingsController settings, IUpdateRatesGatewayFactory updateRatesGatewayFactory, 
            IUpdateAvailabilityGatewayFactory updateAvailabilityGatewayFactory, IPublishEvent eventPublisher,
            IAccountGateway accountGateway, IConfiguration configuration) : base(unitOfWork, accommodationController, settings)
        {
            _updateRatesGatewayFactory = updateRatesGatewayFactory;
            _updateAvailabilityGatewayFactory = updateAvailabilityGatewayFactory;
            _eventPublisher = eventPublisher;
            _accountGateway = accountGateway;
            _configuration = configuration;
        }

        public override void SendAllotment(Accommodatie accommodation, List<Beschikbaarheid> beschikbaarheid, DateTime from, DateTime until, bool isNightly)
        {
            // Booking.com doesn't support sending allotment through ARI.
        }

        public override async Task SendPricesAsync(List<Boekingstabel> boekingstabel, Accommodatie accommodatie, List<Rateplan> rateplans, bool isFullSync = false)
        {
            // Takes the first Booking.com setting with a non-empty accommodation identifier.
            // Without one, nothing is sent and no event is published.
            AccommodatieChannelSetting channelSettings = accommodatie.AccommodatieChannelSettings.Where(x => x.ChannelType == (int)ChannelType.BookingCom && x.ChannelAccommodatieIdentifier != "").FirstOrDefault();
            if(channelSettings == null)
            {
                return;
            }

            // Only send Booking.com restrictions and rates when the account is Booking.com ready
            var account = _accountGateway.GetAccounts().Where(x => x.Database == _unitOfWork.DatabaseName).FirstOrDefault();
            // The account is matched on the database name of the current unit of work. If none
            // matches or Booking.com is inactive, the method logs a warning and returns without
            // publishing any sync event.
            if (account == null || !account.IsBookingComActive)
            {
                _logger.Warn(@"Not updating rates and restrictions because Booking.com integration is not activated in account for " + _unitOfWork.DatabaseName);
                return;
            }
            // Reset on every call so codes from an earlier call don't carry over. It stays empty
            // if the setting is missing or blank, or if reading it throws, since the catch ignores
            // errors.
            _skipRateplans = new List<string>();
            try
            {
                var skipRateplans = _configuration["skipBookingComRateplans"];
                if(!string.IsNullOrWhiteSpace(skipRateplans))
                {
                    // Example: a value of "A, B,,C " splits into "A", " B", "" and "C ". The blank
                    // entry is dropped and the rest are trimmed, giving A, B and C.
                    _skipRateplans = skipRateplans.Split(',').Where(r => !string.IsNullOrWhiteSpace(r)).Select(r => r.Trim()).ToList();
                }
            }
            catch { }

            if (account.BookingComPricingModel == Gateways.Interfaces.Account.BookingComPricingModel.LOS)
            {
                // Under the LOS model, restrictions are cleared before the length-of-stay records
                // go out. If clearing throws, SendLosRecords is not reached.
                await ClearRestrictions(boekingstabel, rateplans, channelSettings);
                // Send LOS pricing
                await SendLosRecords(boekingstabel, accommodatie, rateplans, isFullSync);
            }
            else
            {
                // Rates go out before restrictions, and an exception from SendRates keeps
                // SendRestrictions from running.
                await SendRates(boekingstabel, rateplans, channelSettings, accommodatie);
                await SendRestrictions(boekingstabel, rateplans, channelSettings, isFullSync);
            }
        }

        public override async Task<string> SendPromotion(Actie actie, List<AccommodatieChannelSetting> accommodaties, List<Rateplan> rateplans)
        {
            // Promotions skip the account and channel-setting checks that guard prices. On success
            // the gateway's message is returned. On failure, a failed promotion event carrying the
            // exception message is queued before the exception is rethrown.
            var gateway = _updateRatesGatewayFactory.Create(Gateways.Interfaces.ChannelManagers.ChannelType.BookingCom);
            try
            {
                var message = await gateway.SendPromotion(actie, accommodaties, rateplans);
                _eventPublisher.Add(PromotionSyncCompleted.CreateSucceeded(actie.ID, (int)ChannelType.BookingCom));
                return message;
            }
            catch (Exception e)
            {
                _eventPublisher.Add(PromotionSyncCompleted.CreateFailed(actie.ID, (int)ChannelType.BookingCom, e.Message));
                throw;
            }
        }

        /// <summary>
        /// Builds one RateInfo per Booking.com rate plan code that applies to the accommodation,
        /// turns each price row into a BoekTabel record, and sends both in a single gateway call.
        /// The channel setting is looked up again here, so the method returns quietly if the
        /// accommodation has none.
        /// </summary>
        private async Task SendLosRecords(List<Boekingstabel> boekingstabel, Accommodatie accommodatie, List<Rateplan> rateplans, bool isFullSync = false)
        {
            var gateway = _updateRatesGatewayFactory.Create(Gateways.Interfaces.ChannelManagers.ChannelType.BookingCom);

            AccommodatieChannelSetting channelSettings = accommodatie.AccommodatieChannelSettings.Where(x => x.ChannelType == (int)ChannelType.BookingCom && x.ChannelAccommodatieIdentifier != "").FirstOrDefault();
            if (channelSettings == null)
            {
                return;
            }

            try
            {
                var rateplanChannelSettings = rateplans
                    .SelectMany(r => r.RateplanChannelSettings)
                    .Where(s => s.ChannelType == (int)ChannelType.BookingCom)
                    .ToList();
                var rates = new List<RateInfo>();
                // The accommodation's own rate code gets a base entry with no price correction,
                // but only if no Booking.com rate plan setting already uses that code and the code
                // isn't skipped. Example: if the accommodation code is "STD" and a rate plan is
                // also mapped to "STD", only the rate plan's entry, with its correction, is added.
                if (!rateplanChannelSettings.Any(s => s.ChannelRateCode == channelSettings.ChannelRateCode) && !_skipRateplans.Contains(channelSettings.ChannelRateCode.Trim()))
                {
                    rates.Add(new RateInfo()
                    {
                        PriceCorrection = 0.00m,
                        PriceCorrectionIsPercentage = false,
                        RatePlanCode = channelSettings.ChannelRateCode,
                        RoomId = channelSettings.ChannelAccommodatieIdentifier
                    });
                }
                foreach(var rateplan in rateplans)
                {
                    // Only rate plans linked to this accommodation count. Each one adds its first
                    // Booking.com setting with a non-blank code, with Toeslag and IsPercentage as
                    // the price correction and the accommodation's room identifier as RoomId.
                    if(rateplan.RateplanAccommodation.Any(r => r.AccommodationID == accommodatie.ID))
                    {
                        var channelSetting = rateplan.RateplanChannelSettings.Where(s => s.ChannelType == (int)ChannelType.BookingCom && !string.IsNullOrWhiteSpace(s.ChannelRateCode)).FirstOrDefault();
                        if (channelSetting != null && !_skipRateplans.Contains(channelSetting.ChannelRateCode.Trim()))
                        {
                            rates.Add(new RateInfo()
                            {
                                PriceCorrection = rateplan.Toeslag,
                                PriceCorrectionIsPercentage = rateplan.IsPercentage,
                                RatePlanCode = channelSetting.ChannelRateCode,
                                RoomId = channelSettings.ChannelAccommodatieIdentifier
                            });
                        }
                    }
                }

                var records = new List<BoekTabel>();
                // Each price row maps to exactly one record, with PrijsWaarde becoming Prijs.
                foreach(var rec in boekingstabel)
                {
                    records.Add(new BoekTabel()
                    {
                        Datum = rec.Datum,
                        AantalNachten = rec.AantalNachten,
                        Prijs = rec.PrijsWaarde,
                        ExtraPerson = rec.ExtraPerson
                    } );
                }
                // A missing minimum number of persons is sent as 0, and a missing Slaapplaatsen as
                // 2.
                await gateway.SendLosRecords(rates, records, accommodatie.MinAantalPersonen.GetValueOrDefault(0), accommodatie.Slaapplaatsen.GetValueOrDefault(2));
                _eventPublisher.Add(PriceSyncCompleted.CreateSucceeded(accommodatie.ID, (int)ChannelType.BookingCom));

            }
            catch (Exception e)
            {
                // The failed event carries the exception message, and the rethrow passes the
                // failure on to the caller as well.
                _eventPublisher.Add(PriceSyncCompleted.CreateFailed(accommodatie.ID, (int)ChannelType.BookingCom, e.Message));
                throw;
            }
        }

        private async Task SendRates(List<Boekingstabel> boekingstabel, List<Rateplan> rateplans, AccommodatieChannelSetting channelSettings, Accommodatie accommodatie)
        {
            // Rates come from GetRates with substractDay set and "0" as the zero-price value,
            // keyed on the accommodation's rate code and Booking.com room identifier.
            List<RateBase> rates = GetRates(boekingstabel, channelSettings.ChannelRateCode, channelSettings.ChannelAccommodatieIdentifier,
                                            rateplans, substractDay: true, zeroPriceValue: "0", accommodatie, ChannelType.BookingCom);

            // Skip codes are matched exactly here, without trimming RatePlanCode.
            rates.RemoveAll(r => _skipRateplans.Contains(r.RatePlanCode));

            // When nothing is left to send, no gateway is created and no event is published.
            if (!rates.Any())
            {
                return;
            }

            var gateway = _updateRatesGatewayFactory.Create(Gateways.Interfaces.ChannelManagers.ChannelType.BookingCom);

            try
            {
                await gateway.SendAsync(rates);
                _eventPublisher.Add(PriceSyncCompleted.CreateSucceeded(accommodatie.ID, (int)ChannelType.BookingCom));

            }
            catch (Exception e)
            {
                _eventPublisher.Add(PriceSyncCompleted.CreateFailed(accommodatie.ID, (int)ChannelType.BookingCom, e.Message));
                throw;
            }
        }

        private async Task ClearRestrictions(List<Boekingstabel> boekingstabel, List<Rateplan> rateplans, AccommodatieChannelSetting channelSettings)
        {
            // Builds the same restriction list as SendRestrictions, but the gateway is asked to
            // clear these entries rather than set them. It is called only on the LOS path.
            List<RestrictionBase> restrictions = GetRestrictions(boekingstabel, channelSettings.ChannelRateCode, channelSettings.ChannelAccommodatieIdentifier,
                                                                 rateplans, substractDay: true, ChannelType.BookingCom);
            restrictions.RemoveAll(r => _skipRateplans.Contains(r.RatePlanCode));

            if (!restrictions.Any())
            {
                return;
            }

            var gateway = _updateAvailabilityGatewayFactory.Create(Gateways.Interfaces.ChannelManagers.ChannelType.BookingCom);

            try
            {
                await gateway.ClearRestrictionsAsync(restrictions);
                // Availability events are keyed on the setting's AccommodatieID rather than on an
                // Accommodatie object.
                _eventPublisher.Add(AvailabilitySyncCompleted.CreateSucceeded(channelSettings.AccommodatieID, (int)ChannelType.BookingCom));
            }
            catch (Exception e)
            {
                _eventPublisher.Add(AvailabilitySyncCompleted.CreateFailed(channelSettings.AccommodatieID, (int)ChannelType.BookingCom, e.Message));
                throw;
            }
        }

        private async Task SendRestrictions(List<Boekingstabel> boekingstabel, List<Rateplan> rateplans, AccommodatieChannelSetting channelSettings, bool isFullSync)
        {
            List<RestrictionBase> restrictions = GetRestrictions(boekingstabel, channelSettings.ChannelRateCode, channelSettings.ChannelAccommodatieIdentifier,
                                                                 rateplans, substractDay: true, ChannelType.BookingCom);
            restrictions.RemoveAll(r => _skipRateplans.Contains(r.RatePlanCode));

            if (!restrictions.Any())
            {
                return;
            }

            var gateway = _updateAvailabilityGatewayFactory.Create(Gateways.Interfaces.ChannelManagers.ChannelType.BookingCom);

            try
            {
                // isFullSync is passed straight through to the gateway.
                await gateway.SendRestrictionsAsync(restrictions, isFullSync);
                _eventPublisher.Add(AvailabilitySyncCompleted.CreateSucceeded(channelSettings.AccommodatieID, (int)ChannelType.BookingCom));
            }
            catch (Exception e)
            {
                _eventPublisher.Add(AvailabilitySyncCompleted.CreateFailed(channelSettings.AccommodatieID, (int)ChannelType.BookingCom, e.Message));
                throw;
            }
        }
    }
}
