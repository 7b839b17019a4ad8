/*
 * Pushes room rates and promotions from local data to Booking.com over its XML interfaces.
 * SendAsync turns each RateBase into an OTA rate-amount message. Its per-guest prices come from
 * GetStandardRates or GetObpRates, chosen by the account's pricing model. SendLosRecords builds
 * length-of-stay messages from price rows through GetLosRecords. Both split their messages into
 * requests of at most 500, numbered by SendRateAmountMessagesRequest and posted by
 * PostToClientAsync, which turns parsed errors or a missing success element into an exception.
 * SendPromotion builds at most one promotion request per hotel identifier and returns the ids
 * Booking.com assigns as a semicolon-separated string.
 */
using Garrofen.Data.Models;
using Rateplan = Garrofen.Data.Models.Rateplan;
using Garrofen.Gateways.ChannelManagers.BookingCom.Dto;
using Garrofen.Gateways.Interfaces.Account;
using Garrofen.Gateways.Interfaces.ChannelManagers;
using Garrofen.Gateways.Interfaces.ChannelManagers.BookingCom;
using ServiceStack.Logging;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using System.Xml.Serialization;
using Unity;
using Garrofen.Data.Interfaces;
using Newtonsoft.Json;
using Garrofen.Shared;

namespace Garrofen.Gateways.ChannelManagers.BookingCom
{
    public class BookingComUpdateRatesGateway : IUpdateRatesGateway
    {
        /// <summary>
        /// Relative paths passed to the client's PostAsync: the first takes OTA rate-amount
        /// notifications, the second the promotions XML.
        /// </summary>
        private static readonly string UpdateRatesUri = "hotels/ota/OTA_HotelRateAmountNotif";
        private static readonly string UpdatePromotionsUri = "hotels/xml/promotions";

        private static IBookingComClientProvider _bookingComClientProvider;
        private readonly IHaveConnectionString _connectionString;
        private readonly IAccountGateway _accountGateway;
        private readonly ILog _log;

        public BookingComUpdateRatesGateway(
            IBookingComClientProvider bookingComClientProvider,
            IHaveConnectionString connectionString,
            IAccountGateway accountGateway)
        {
            _bookingComClientProvider = bookingComClientProvider;
            _connectionString = connectionString;
            _accountGateway = accountGateway;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task SendAsync(IEnumerable<RateBase> rateBases)
        {
            // Picks the first account whose Database matches the current connection's database;
            // when none matches or Booking.com is inactive for it, the method logs a warning and
            // returns without sending anything.
            var account = _accountGateway.GetAccounts().Where(x => x.Database == _connectionString.Database).FirstOrDefault();
            if (account == null || !account.IsBookingComActive)
            {
                _log.Warn("Not updating rates and restrictions because Booking.com integration is not activated in account for " + _connectionString.Database);
                return;
            }

            // Builds one message per RateBase from its dates, rate plan and room id. The whole
            // list is built by ToList before any request is sent, so an exception from
            // GetStandardRates for a single rate ends the call before anything is posted.
            var rateAmountMessages = rateBases.Select((x, index) => new RateAmountMessage
            {
                StatusApplicationControl = new StatusApplicationControl
                {
                    Start = x.Start,
                    End = x.End,
                    RatePlanCode = x.RatePlanCode,
                    InvTypeCode = x.RoomId
                },
                Rates =
                {
                    Rate = new List<Dto.Rate>
                    {
                        new Dto.Rate
                        {
                            // The account's pricing model decides the per-guest amounts: Standard
                            // uses GetStandardRates, and any other model goes through GetObpRates,
                            // which itself falls back to GetStandardRates when no triple or quad
                            // price is set.
                            BaseByGuestAmts = { BaseByGuestAmt = account.BookingComPricingModel == BookingComPricingModel.Standard ? GetStandardRates(x) : GetObpRates(x) }
                        }
                    }
                }
            }).ToList();

            // Sends full batches of 500, then the remainder, removing sent messages from the front
            // of the list. For 1200 messages the requests hold 500, 500, then 200; exactly 500
            // skip the loop and go in the final call; an empty list reaches the final call and
            // nothing is posted.
            int maxRateAmountMessagesPerRequest = 500;
            while(rateAmountMessages.Count() > maxRateAmountMessagesPerRequest)
            {
                var rateAmountMessagesBatch = rateAmountMessages.Take(maxRateAmountMessagesPerRequest).ToList();
                await SendRateAmountMessagesRequest(rateAmountMessagesBatch);
                rateAmountMessages.RemoveRange(0, maxRateAmountMessagesPerRequest);
            }
            await SendRateAmountMessagesRequest(rateAmountMessages);
        }

        /// <summary>
        /// Numbers the messages of this request 1, 2, 3 and so on as LocatorID, restarting at 1 for
        /// every batch, and posts them as one OTA_HotelRateAmountNotifRQ unless the list is empty.
        /// </summary>
        private async Task SendRateAmountMessagesRequest(List<RateAmountMessage> rateAmountMessages)
        {
            var locatorId = 0;
            foreach (var message in rateAmountMessages)
            {
                message.LocatorID = (++locatorId).ToString();
            }

            if (rateAmountMessages.Count() > 0)
            {
                var request = new OTA_HotelRateAmountNotifRQ { RateAmountMessages = { RateAmountMessage = rateAmountMessages } };
                await PostToClientAsync(request);
            }
        }

        /// <summary>
        /// Returns one amount per guest count from 1 to MaxNumberOfGuests. Counts below the minimum
        /// get "0"; 1, 3 and 4 guests get the single, triple or quad price when set; every other
        /// count gets the base amount. Example: Min 2, Max 4, TripleUse blank, QuadUse "7000", base
        /// "6000" gives 1→"0", 2→"6000", 3→"6000", 4→"7000".
        /// </summary>
        private List<BaseByGuestAmt> GetStandardRates(RateBase rate)
        {
            var baseByGuestAmts = new List<BaseByGuestAmt>();

            // An occupancy price counts as set only when it is non-blank and not the string "0";
            // otherwise the base amount is used for that guest count.
            var singleUse = !string.IsNullOrWhiteSpace(rate.SingleUse) && rate.SingleUse != "0";
            var tripleUse = !string.IsNullOrWhiteSpace(rate.TripleUse) && rate.TripleUse != "0";
            var quadUse = !string.IsNullOrWhiteSpace(rate.QuadUse) && rate.QuadUse != "0";

            // A missing minimum means 1, so no guest count is zeroed; a missing maximum throws,
            // since the loop below would have no upper bound.
            var minNumberOfGuests = rate.MinNumberOfGuests ?? 1;
            if (rate.MaxNumberOfGuests == null)
            {
                throw new InvalidOperationException("Not sending rate because max number of guests is unknown");
            }

            // Amounts are strings with DecimalPlaces "2", so under OTA rules "6000" reads as
            // 60.00. A maximum of 0 or less leaves the list empty.
            for (var numberOfGuests = 1; numberOfGuests < rate.MaxNumberOfGuests + 1; numberOfGuests++)
            {
                if (numberOfGuests >= minNumberOfGuests)
                {
                    switch(numberOfGuests)
                    {
                        case 1:
                            baseByGuestAmts.Add(new BaseByGuestAmt { AmountAfterTax = singleUse ? rate.SingleUse : rate.AmmountAfterTaxMultipliedBy100, DecimalPlaces = "2", NumberOfGuests = "1" });
                            break;
                        case 3:
                            baseByGuestAmts.Add(new BaseByGuestAmt { AmountAfterTax = tripleUse ? rate.TripleUse : rate.AmmountAfterTaxMultipliedBy100, DecimalPlaces = "2", NumberOfGuests = "3" });
                            break;
                        case 4:
                            baseByGuestAmts.Add(new BaseByGuestAmt { AmountAfterTax = quadUse ? rate.QuadUse : rate.AmmountAfterTaxMultipliedBy100, DecimalPlaces = "2", NumberOfGuests = "4" });
                            break;
                        default:
                            baseByGuestAmts.Add(new BaseByGuestAmt { AmountAfterTax = rate.AmmountAfterTaxMultipliedBy100, DecimalPlaces = "2", NumberOfGuests = numberOfGuests.ToString() });
                            break;
                    }
                }
                else if (numberOfGuests < minNumberOfGuests)
                {
                    baseByGuestAmts.Add(new BaseByGuestAmt { AmountAfterTax = "0", DecimalPlaces = "2", NumberOfGuests = numberOfGuests.ToString() });
                }
            }

            return baseByGuestAmts;
        }

        /// <summary>
        /// Used for the non-standard pricing model. When neither a triple nor a quad price is set,
        /// the result is exactly that of GetStandardRates. Otherwise a room for more than four
        /// guests gets one entry at its maximum with the base amount. Smaller rooms get the base
        /// amount for 2 guests when the maximum exceeds 1, then entries for 1, 3 and 4 guests, in
        /// that order. Each of these three uses its own price when set (for 3 and 4, also within
        /// the maximum), or else the base amount only when that count equals the minimum or
        /// maximum.
        /// </summary>
        private List<BaseByGuestAmt> GetObpRates(RateBase rate)
        {
            var baseByGuestAmts = new List<BaseByGuestAmt>();
            if ((!string.IsNullOrWhiteSpace(rate.TripleUse) && rate.TripleUse != "0") || (!string.IsNullOrWhiteSpace(rate.QuadUse) && rate.QuadUse != "0"))
            {
                if (rate.MaxNumberOfGuests > 4)
                {
                    baseByGuestAmts.Add(new BaseByGuestAmt { AmountAfterTax = rate.AmmountAfterTaxMultipliedBy100, DecimalPlaces = "2", NumberOfGuests = rate.MaxNumberOfGuests.ToString() });
                }
                else
                {
                    // Example: Max 3, Min 1, SingleUse blank, TripleUse "8000", base "6000" gives
                    // 2→"6000", 1→"6000" because Min is 1, 3→"8000", and no 4-guest entry since
                    // QuadUse is blank and neither bound is 4.
                    if (rate.MaxNumberOfGuests > 1)
                    {
                        baseByGuestAmts.Add(new BaseByGuestAmt { AmountAfterTax = rate.AmmountAfterTaxMultipliedBy100, DecimalPlaces = "2", NumberOfGuests = "2" });
                    }

                    if (!string.IsNullOrWhiteSpace(rate.SingleUse) && rate.SingleUse != "0")
                    {
                        baseByGuestAmts.Add(new BaseByGuestAmt { AmountAfterTax = rate.SingleUse, DecimalPlaces = "2", NumberOfGuests = "1" });
                    }
                    else if (rate.MinNumberOfGuests == 1 || rate.MaxNumberOfGuests == 1)
                    {
                        baseByGuestAmts.Add(new BaseByGuestAmt { AmountAfterTax = rate.AmmountAfterTaxMultipliedBy100, DecimalPlaces = "2", NumberOfGuests = "1" });
                    }

                    if (!string.IsNullOrWhiteSpace(rate.TripleUse) && rate.TripleUse != "0" && rate.MaxNumberOfGuests >= 3)
                    {
                        baseByGuestAmts.Add(new BaseByGuestAmt { AmountAfterTax = rate.TripleUse, DecimalPlaces = "2", NumberOfGuests = "3" });
                    }
                    else if (rate.MinNumberOfGuests == 3 || rate.MaxNumberOfGuests == 3)
                    {
                        baseByGuestAmts.Add(new BaseByGuestAmt { AmountAfterTax = rate.AmmountAfterTaxMultipliedBy100, DecimalPlaces = "2", NumberOfGuests = "3" });
                    }

                    if (!string.IsNullOrWhiteSpace(rate.QuadUse) && rate.QuadUse != "0" && rate.MaxNumberOfGuests >= 4)
                    {
                        baseByGuestAmts.Add(new BaseByGuestAmt { AmountAfterTax = rate.QuadUse, DecimalPlaces = "2", NumberOfGuests = "4" });
                    }
                    else if (rate.MinNumberOfGuests == 4 || rate.MaxNumberOfGuests == 4)
                    {
                        baseByGuestAmts.Add(new BaseByGuestAmt { AmountAfterTax = rate.AmmountAfterTaxMultipliedBy100, DecimalPlaces = "2", NumberOfGuests = "4" });
                    }
                }
            }
            else
            {
                return GetStandardRates(rate);
            }

            return baseByGuestAmts;
        }

        /// <summary>
        /// Warnings are only logged, together with the serialized request. Errors are logged and
        /// thrown as one exception whose message joins each error's ShortText with newlines. A
        /// response with neither errors nor a success element also throws. Warnings are checked
        /// first, so a response carrying both is logged twice before the throw.
        /// </summary>
        private async Task PostToClientAsync(OTA_HotelRateAmountNotifRQ request)
        {
            var response = await _bookingComClientProvider.GetClient().PostAsync<OTA_HotelRateAmountNotifRQ, OTA_HotelRateAmountNotifRS>(UpdateRatesUri, request);
            if (response.ParsedResponse.Warnings != null)
            {
                _log.Warn("\nWarnings:\n" + JsonConvert.SerializeObject(response.ParsedResponse.Warnings) + "\nRequest:\n" + JsonConvert.SerializeObject(request));

            }
            if (response.ParsedResponse.Errors != null)
            {
                _log.Error("Errors:\n" + JsonConvert.SerializeObject(response.ParsedResponse.Errors) + "\nRequest:\n" + JsonConvert.SerializeObject(request));
                throw new InvalidOperationException("BookingComUpdateRatesGateway: " +
                                                    string.Join("\n", response.ParsedResponse.Errors.Error.Select(x => x.ShortText)));
            }
            if (response.ParsedResponse.Success == null)
            {
                _log.Error("Request was unsuccessful and no errors parsed from response");
                throw new InvalidOperationException();
            }
        }

        /// <summary>
        /// Builds length-of-stay messages. For each rate plan with a non-blank code it makes one
        /// message per calendar day from the earliest to the latest priced day. Each message holds
        /// one Rate per stay length, with nightly amounts for each person count from minpersons to
        /// maxpersons.
        /// </summary>
        private List<RateAmountMessage> GetLosRecords(List<RateInfo> rateInfos, List<BoekTabel> prices, int minpersons, int maxpersons)
        {
            // Divisor that turns PriceCorrection into a fraction when the correction is a
            // percentage.
            int intPercFactor = 100;
            List<RateAmountMessage> l = new List<RateAmountMessage>();
            // The cutoff is computed once in UTC. The date range below comes from the filtered
            // list, so if nothing remains and any rate plan has a code, Min throws on the empty
            // sequence.
            var until = DateTime.UtcNow.AddMonths(18).AddDays(-7);
            prices = prices.Where(p => p.Datum <= until).ToList();      // Booking will not accept prices which are too far in advance
            // Groups the remaining prices by calendar day, dropping the time of day; the
            // dictionary both tells whether a day has prices and hands out that day's rows.
            var Prices = prices.GroupBy(p => p.Datum.Date).ToDictionary(d => d.Key, d => d.ToList());
            foreach (var r in rateInfos)
            {
                if (!String.IsNullOrWhiteSpace(r.RatePlanCode))
                {
                    // Walking every day between the first and last priced day, not just the
                    // dictionary keys, means days without rows still produce a zero-priced
                    // one-night message in the else branch.
                    for (var date = prices.Min(p => p.Datum.Date); date <= prices.Max(p => p.Datum.Date); date = date.AddDays(1))
                    {
                        if (Prices.ContainsKey(date))
                        {
                            var plist = Prices[date];
                            // Sorting by AantalNachten in place changes the list stored in the
                            // dictionary; repeating it for the next rate plan leaves the same
                            // order.
                            plist.Sort((a, b) => a.AantalNachten.CompareTo(b.AantalNachten));
                            var x = new RateAmountMessage
                            {
                                StatusApplicationControl = new StatusApplicationControl
                                {
                                    Start = date.ToString("yyyy-MM-dd"),
                                    End = date.ToString("yyyy-MM-dd"),
                                    RatePlanCode = r.RatePlanCode,
                                    InvTypeCode = r.RoomId
                                }
                            };
                            // Stay lengths run from the shortest listed to one past the longest. A
                            // day with rows for 2 and 4 nights therefore sends 2, 3, 4 and 5, and
                            // the lengths without a row get zero for every person count.
                            int minNachten = plist.Min(d => d.AantalNachten);
                            int maxNachten = plist.Max(d => d.AantalNachten) + 1;
                            while (minNachten <= maxNachten)
                            {
                                var p = plist.Where(d => d.AantalNachten == minNachten).FirstOrDefault();
                                if (p != null)
                                {
                                    // A negative Prijs drops that stay length entirely, so no Rate
                                    // is sent for it, unlike a missing row, which is sent as zero.
                                    if (p.Prijs < 0)
                                    {
                                        minNachten += 1;
                                        continue;
                                    }

                                    Rate pinowachten = new Rate
                                    {
                                        RateTimeUnit = "Day",
                                        UnitMultiplier = "" + p.AantalNachten,
                                        BaseByGuestAmts = new BaseByGuestAmts()
                                    };
                                    for (int i = minpersons; i <= maxpersons; i++)
                                    {
                                        // Up to two persons, or when no extra-person charge is
                                        // set, every person count pays the same nightly price.
                                        // Example: Prijs 300 for 3 nights with a 10 percent
                                        // correction gives 100 + 10 = 110, sent as "110".
                                        if (i <= 2 || p.ExtraPerson.GetValueOrDefault() == 0)
                                        {
                                            // Prijs is a total for the stay, so it is divided by
                                            // the number of nights to give a nightly amount.
                                            decimal price = p.Prijs / p.AantalNachten;
                                            if (r.PriceCorrectionIsPercentage)
                                                price = price + ((price / 100) * r.PriceCorrection);
                                            else
                                                price = price + r.PriceCorrection;
                                            // The {0:0} format rounds to a whole number with no
                                            // decimals, and unlike GetStandardRates no
                                            // DecimalPlaces is set on these amounts.
                                            pinowachten.BaseByGuestAmts.BaseByGuestAmt.Add(new BaseByGuestAmt
                                            { NumberOfGuests = "" + i, AmountAfterTax = String.Format("{0:0}", price) });
                                        }
                                        else
                                        {
                                            // Above two persons, each guest past the second adds
                                            // ExtraPerson to the stay total before dividing by
                                            // nights. Example: Prijs 300, ExtraPerson 30, 3
                                            // nights, 4 persons, no correction: (300 + 2 × 30) / 3
                                            // = 120.
                                            decimal? price = (p.Prijs + ((i - 2) * p.ExtraPerson)) / p.AantalNachten;
                                            if (r.PriceCorrectionIsPercentage)
                                            {
                                                price = price + ((price / intPercFactor) * r.PriceCorrection);   //3000 + 4000 = 7000  --> ( 7000 / 4 = 1750 ) + (1750/100 * 100) = 3500
                                            }
                                            else
                                            {
                                                price = price + r.PriceCorrection;
                                            }
                                            pinowachten.BaseByGuestAmts.BaseByGuestAmt.Add(new BaseByGuestAmt
                                            { NumberOfGuests = "" + i, AmountAfterTax = String.Format("{0:0}", price) });
                                        }
                                    }
                                    x.Rates.Rate.Add(pinowachten);
                                }
                                else
                                {
                                    // No row exists for this stay length, yet a Rate is still
                                    // sent, taking its length from the loop counter and zero for
                                    // every person count.
                                    Rate pinowachten = new Rate
                                    {
                                        RateTimeUnit = "Day",
                                        UnitMultiplier = "" + minNachten,
                                        BaseByGuestAmts = new BaseByGuestAmts()
                                    };
                                    for (int i = minpersons; i <= maxpersons; i++)
                                    {
                                        pinowachten.BaseByGuestAmts.BaseByGuestAmt.Add(new BaseByGuestAmt
                                        { NumberOfGuests = "" + i, AmountAfterTax = String.Format("{0:0}", 0) });
                                    }
                                    x.Rates.Rate.Add(pinowachten);
                                }

                                minNachten += 1;
                            }
                            l.Add(x);
                        }
                        else
                        {
                            // A day inside the range with no rows at all gets a single one-night
                            // Rate of zero for every person count.
                            var x = new RateAmountMessage
                            {
                                StatusApplicationControl = new StatusApplicationControl
                                {
                                    Start = date.ToString("yyyy-MM-dd"),
                                    End = date.ToString("yyyy-MM-dd"),
                                    RatePlanCode = r.RatePlanCode,
                                    InvTypeCode = r.RoomId
                                }
                            };
                            Rate pinowachten = new Rate
                            {
                                RateTimeUnit = "Day",
                                UnitMultiplier = "1",
                                BaseByGuestAmts = new BaseByGuestAmts()
                            };
                            for (int i = minpersons; i <= maxpersons; i++)
                            {
                                pinowachten.BaseByGuestAmts.BaseByGuestAmt.Add(new BaseByGuestAmt
                                { NumberOfGuests = "" + i, AmountAfterTax = String.Format("{0:0}", 0) });
                            }
                            x.Rates.Rate.Add(pinowachten);
                            l.Add(x);
                        }
                    }
                }
            }
            return l;
        }

        /// <summary>
        /// Builds all messages first, then posts them in batches of 500 just as SendAsync does; the
        /// list from GetLosRecords is trimmed in place as batches go out.
        /// </summary>
        public async Task SendLosRecords(List<RateInfo> rateInfos, List<BoekTabel> prices, int minpersons, int maxpersons)
        {
            var res = GetLosRecords(rateInfos, prices, minpersons, maxpersons);
            var rateAmountMessages = res;
            int maxRateAmountMessagesPerRequest = 500;
            while (rateAmountMessages.Count() > maxRateAmountMessagesPerRequest)
            {
                var rateAmountMessagesBatch = rateAmountMessages.Take(maxRateAmountMessagesPerRequest).ToList();
                await SendRateAmountMessagesRequest(rateAmountMessagesBatch);
                rateAmountMessages.RemoveRange(0, maxRateAmountMessagesPerRequest);
            }
            await SendRateAmountMessagesRequest(rateAmountMessages);
        }


        /// <summary>
        /// Creates or updates one promotion per hotel for the action's first discount period and
        /// returns "hotel.promotion;" pairs, the same form this method reads from
        /// BookingPromotionId.
        /// </summary>
        public async Task<string> SendPromotion(Actie actie, List<AccommodatieChannelSetting> accommodatieChannelsettings, List<Rateplan> rateplans)
        {
            var requests = new List<Request>();
            var exCodes = new List<(string, string)>();
            if (!String.IsNullOrWhiteSpace(actie.BookingPromotionId))
            {
                // BookingPromotionId holds "hotel.promotion" entries separated by semicolons;
                // blank entries are skipped, and each pair lets an existing promotion be reused
                // for its hotel.
                foreach (string x in actie.BookingPromotionId.Split(';'))
                {
                    if (!String.IsNullOrWhiteSpace(x))
                    {
                        exCodes.Add((x.Split('.')[0], x.Split('.')[1]));
                    }
                }
            }
            // The hotel id is the first seven characters of each non-empty channel identifier;
            // settings whose identifier starts with it are treated as that hotel's rooms.
            foreach (var hotelId in accommodatieChannelsettings.Where(a => a.ChannelAccommodatieIdentifier != "").Select(a => a.ChannelAccommodatieIdentifier.Substring(0, 7)).Distinct())
            {
                var accs = accommodatieChannelsettings.Where(r => r.ChannelAccommodatieIdentifier.StartsWith(hotelId));
                var accids = accs.Select(a => a.AccommodatieID);
                // Parent rates are the channel rate codes of rate plans linked to any of these
                // rooms, limited to channel type 1 and codes that parse as integers, plus each
                // room setting's own ChannelRateCode, without duplicates.
                var rateCodes = rateplans.Where(r => r.RateplanAccommodation.Any(ra => accids.Contains(ra.AccommodationID)))
                    .SelectMany(r => r.RateplanChannelSettings.Where(rc => rc.ChannelType == 1 && int.TryParse(rc.ChannelRateCode, out int y))
                    .Select(rc => rc.ChannelRateCode)).ToList();
                rateCodes.AddRange(accs.Select(r => r.ChannelRateCode).Distinct().ToList());
                rateCodes = rateCodes.Distinct().ToList();
                // A period that began in the past is sent as starting today in UTC.
                DateTime start = actie.Kortingperiode1.Vanaf;
                if (start < DateTime.UtcNow.Date)
                    start = DateTime.UtcNow.Date;
                // If the period ends today or earlier, the method returns an empty string at once
                // and posts nothing, including requests already built for earlier hotels.
                if (actie.Kortingperiode1.TotEnMet <= DateTime.UtcNow.Date)
                    return "";
                string promId = null;
                // A stored id for this hotel goes into Promotion.Id; without one, Id stays null.
                if (exCodes.Where(i => i.Item1 == hotelId).Any())
                {
                    promId = exCodes.Where(i => i.Item1 == hotelId).FirstOrDefault().Item2;
                }
                // A nonzero AantalNachtenVoorAankomst makes a last-minute promotion with that many
                // days as its window and takes precedence. Otherwise a nonzero
                // MinAantalNachtenVoorAankomst makes an early-booker promotion. With neither set,
                // no request is made for this hotel.
                if (actie.AantalNachtenVoorAankomst.GetValueOrDefault() != 0)
                {
                    requests.Add(new Request
                    {
                        Hotel_id = hotelId,
                        Promotion = new Dto.Promotion
                        {
                            Name = actie.Naam,
                            Id = promId,
                            Type = "last_minute",
                            Target_channel = "public",
                            Last_minute = new Last_minute { Unit = "day", Value = $"{actie.AantalNachtenVoorAankomst}" },
                            Stay_date = new Stay_date { Start = start.ToString("yyyy-MM-dd"), End = actie.Kortingperiode1.TotEnMet.ToString("yyyy-MM-dd") },
                            Rooms = new Rooms { Room = accs.Select(r => new Room { Id = r.ChannelAccommodatieIdentifier }).ToList() },
                            Parent_rates = new Parent_rates { Parent_rate = rateCodes.Select(r => new Parent_rate { Id = r }).ToList() },
                            Discount = new Discount { Value = actie.Kortingperiode1.Percentage.ToString("0") }
                        }
                    });
                }
                else if (actie.MinAantalNachtenVoorAankomst.GetValueOrDefault() != 0)
                {
                    // For early-booker promotions the stay start is moved to at least today plus
                    // the minimum days plus two. Example: a minimum of 30 gives a start no earlier
                    // than 32 days from today.
                    if (start < DateTime.UtcNow.Date.AddDays(actie.MinAantalNachtenVoorAankomst.Value + 2))
                    {
                        start = DateTime.UtcNow.Date.AddDays(actie.MinAantalNachtenVoorAankomst.Value + 2);
                    }
                    requests.Add(new Request
                    {
                        Hotel_id = hotelId,
                        Promotion = new Dto.Promotion
                        {
                            Name = actie.Naam,
                            Id = promId,
                            Type = "early_booker",
                            Target_channel = "public",
                            Early_booker = new Early_booker { Value = $"{actie.MinAantalNachtenVoorAankomst.Value}" },
                            Stay_date = new Stay_date { Start = start.ToString("yyyy-MM-dd"), End = actie.Kortingperiode1.TotEnMet.ToString("yyyy-MM-dd") },
                            Rooms = new Rooms { Room = accs.Select(r => new Room { Id = r.ChannelAccommodatieIdentifier }).ToList() },
                            Parent_rates = new Parent_rates { Parent_rate = rateCodes.Select(r => new Parent_rate { Id = r }).ToList() },
                            Discount = new Discount { Value = actie.Kortingperiode1.Percentage.ToString("0") }
                        }
                    });
                }
            }
            // Requests are posted one at a time. A Fault element in a response is logged and
            // thrown, so promotions already posted in this call appear in no returned string.
            var client = _bookingComClientProvider.GetClient();
            string responsestring = "";
            foreach (var req in requests)
            {
                var response = await client.PostAsync<Request, Promotions>(UpdatePromotionsUri, req);
                if (response.ParsedResponse.Fault != null)
                {
                    _log.Error("Errors:\n" + JsonConvert.SerializeObject(response.ParsedResponse.Fault.String) + "\nRequest:\n" + JsonConvert.SerializeObject(req));
                    throw new InvalidOperationException("BookingComUpdateRatesGateway: " + response.ParsedResponse.Fault.String);
                }
                // Each result is put in front of the earlier ones, so hotels A then B yield
                // "B.idB;A.idA;".
                responsestring = req.Hotel_id + "." + response.ParsedResponse.Id + ";" + responsestring;
            }
            return responsestring;
        }
    }
}
