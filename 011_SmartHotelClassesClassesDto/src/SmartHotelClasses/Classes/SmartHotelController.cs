/*
 * Builds OpenTravel (OTA) XML requests for a remote hotel service, posts them with WebClient and
 * reads the XML replies. Each public operation fills a request DTO and passes it to GetClient.
 * GetClient picks the endpoint URL, writes the credentials into the request's POS block and
 * returns a configured client, so the DTO is serialized only after GetClient has run. Rate,
 * restriction and availability updates first reshape the caller's date-range lists: ranges are
 * sorted, touching ranges are joined, and weekday rules are split per day and then merged again.
 * Several operations turn an Errors element in the reply into an InvalidOperationException
 * carrying the raw reply text.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using SmartHotelClasses.Classes.Dto;
using System.Xml.Serialization;
using System.Security.Cryptography;
using Garrofen.Shared;
using System.Globalization;
using System.Security.Policy;
using System.Security.Cryptography.X509Certificates;
using System.Net.Security;

namespace SmartHotelClasses.Classes
{
    /// <summary>
    /// Holds no fields. Every call receives its own hotel code, agent sine, password, base URL and
    /// usually an API key, so an instance carries no state between calls.
    /// </summary>
    public class SmartHotelController
    {
        /// <summary>
        /// Sends a Commit status for one reservation, identified by uniqueId with ResID_Type "14",
        /// to the reservation-notification page. The reply text from UploadString is not read, so
        /// only an exception thrown by WebClient, such as a WebException for an HTTP error status,
        /// reports a failure.
        /// </summary>
        public static void NotifyReservationRecievedNew(string hotelCode, string agentSine, string password, string uniqueId, string baseUrl, string apiKey)
        {
            var resNotifRq = new OTA_HotelResModifyRQ();
            resNotifRq.HotelResModifies.HotelResModify.ResStatus = "Commit";
            resNotifRq.HotelResModifies.HotelResModify.ResGlobalInfo.BasicPropertyInfo.HotelCode = hotelCode;
            resNotifRq.HotelResModifies.HotelResModify.ResGlobalInfo.HotelReservationIDs.HotelReservationID.Add(new HotelReservationID() { ResID_Value = uniqueId, ResID_Type = "14" });
            // Clears the ResGlobalInfo sections other than the hotel code and the reservation ID.
            // The message then carries only what identifies the booking being committed.
            resNotifRq.HotelResModifies.HotelResModify.ResGlobalInfo.TimeSpan = null;
            resNotifRq.HotelResModifies.HotelResModify.ResGlobalInfo.Profiles = null;
            resNotifRq.HotelResModifies.HotelResModify.ResGlobalInfo.Guarantee = null;
            resNotifRq.HotelResModifies.HotelResModify.ResGlobalInfo.Total = null;
            resNotifRq.HotelResModifies.HotelResModify.ResGlobalInfo.Comments = null;

            // GetClient must run before the DTO is serialized below, because it writes the
            // password, agent sine or API key into resNotifRq.POS. Serializing first would send
            // the request without those POS values.
            using (var client = GetClient(hotelCode, agentSine, password, baseUrl, "OTA_HotelResNotifRS.aspx", apiKey, resNotifRq))
            {
                // UploadString posts the XML text and blocks until the whole reply body has
                // arrived.
                client.UploadString(baseUrl, Helper.XmlSerializeToString(resNotifRq));
            }
        }

        /// <summary>
        /// Fetches the hotel's reservations with selection type "Undelivered", including its
        /// connected virtual properties. It returns the parsed reservation list together with the
        /// raw reply XML, so callers can store or inspect the original text.
        /// </summary>
        public static GetReservationResponse GetReservations(string hotelCode, string agentSine, string password, string baseUrl, string apiKey)
        {
            var resRq = new OTA_ReadRQ();
            resRq.ReadRequests.HotelReadRequest.HotelCode = hotelCode;
            resRq.ReadRequests.HotelReadRequest.SelectionCriteria.SelectionType = "Undelivered";
            resRq.ReadRequests.HotelReadRequest.TPA_Extensions.ReservationRetrievalPropertyType = "RequestedPropertyAndConnectedVirtualProperties";
            using (var client = GetClient(hotelCode, agentSine, password, baseUrl, "OTA_ReadRQ.aspx", apiKey, resRq))
            {
                var result = client.UploadString(baseUrl, Helper.XmlSerializeToString(resRq));
                // If res or its ReservationsList is null, the null-conditional chain leaves
                // HotelReservations null rather than throwing.
                var res = Helper.XmlDeserializeFromString<OTA_ResRetrieveRS>(result);
                // When the reply has no TimeStamp, the current UTC time is used. Otherwise
                // DateTime.Parse reads the text with the current culture and throws
                // FormatException on text it cannot parse. A value carrying an offset or a
                // trailing Z is converted to local time by Parse.
                return new GetReservationResponse
                {
                    HotelReservations = res?.ReservationsList?.HotelReservation,
                    OriginalXml = result,
                    TimeStamp = res?.TimeStamp == null ? DateTime.UtcNow : DateTime.Parse(res.TimeStamp)
                };
            }
        }

        /// <summary>
        /// Pushes one rate-amount message per entry in rates, each covering Start to End for one
        /// room type and rate plan. It first downloads the hotel's guest rooms through
        /// GetAccommodations. It uses them to decide, room by room, which occupancy prices to add
        /// when the caller gives no explicit single, triple or quad price.
        /// </summary>
        public void SetRates(string hotelCode, string agentSine, string password, List<RateBase> rates, string baseUrl, string apiKey)
        {
            var rateAmountNotifRq = new OTA_HotelRateAmountNotifRQ();
            // GetAccommodations uses the same credentials and base URL and runs before any rate is
            // built. If it throws, nothing is sent.
            var accommodations = GetAccommodations(hotelCode, agentSine, password, baseUrl, apiKey);
            rateAmountNotifRq.RateAmountMessages.HotelCode = hotelCode;
            rateAmountNotifRq.TPA_Extensions = new TPA_Extensions();
            // The same extension flag is set in SetRestrictions, SetRestrictionsNew and the
            // API-key SetAvailability. The overload of SetAvailability without a key leaves it
            // unset.
            rateAmountNotifRq.TPA_Extensions.UpdateRnAForVirtualProperties = "true";

            int ratePlanIndex = 1;
            foreach (var rate in rates)
            {
                var amountMessage = new RateAmountMessage { LocatorID = ratePlanIndex.ToString() };
                // rm is the guest room whose Code equals rate.RoomId, or null when none matches.
                // When rm is null, every occupancy fallback below evaluates false, so only the
                // prices the caller gave explicitly are added beyond the two-guest one.
                var rm = accommodations.GuestRoom.Where(g => g.Code == rate.RoomId).FirstOrDefault();
                amountMessage.StatusApplicationControl.Start = rate.Start;
                amountMessage.StatusApplicationControl.End = rate.End;
                amountMessage.StatusApplicationControl.InvTypeCode = rate.RoomId;
                amountMessage.StatusApplicationControl.RatePlanCode = rate.RatePlanCode;

                var accomodate = new Rate();
                // Every rate carries a two-guest price. DecimalPlaces "2" means the amount string
                // has two implied decimals, so AmountAfterTax "12550" stands for 125.50. The
                // caller's value must therefore already be scaled by 100.
                accomodate.BaseByGuestAmts.BaseByGuestAmt.Add(new BaseByGuestAmt { AmountAfterTax = rate.AmmountAfterTaxMultipliedBy100, DecimalPlaces = "2", NumberOfGuests = "2", AgeQualifyingCode = "10" });
                // Single occupancy: an explicit SingleUse price wins. Otherwise, if the room's min
                // or max occupancy is "1", the two-guest amount is reused for one guest. Example:
                // SingleUse blank, MaxOccupancy "1" and base "9000" give entries for 2 guests at
                // 9000 and 1 guest at 9000. If neither condition holds, no one-guest price is
                // sent.
                if (!string.IsNullOrWhiteSpace(rate.SingleUse))
                {
                    accomodate.BaseByGuestAmts.BaseByGuestAmt.Add(new BaseByGuestAmt { AmountAfterTax = rate.SingleUse, DecimalPlaces = "2", NumberOfGuests = "1", AgeQualifyingCode = "10" });
                }
                else if (rm?.MinOccupancy == "1" || rm?.MaxOccupancy == "1")
                {
                    accomodate.BaseByGuestAmts.BaseByGuestAmt.Add(new BaseByGuestAmt { AmountAfterTax = rate.AmmountAfterTaxMultipliedBy100, DecimalPlaces = "2", NumberOfGuests = "1", AgeQualifyingCode = "10" });
                }
                // Triple occupancy follows the same pattern: TripleUse if given, else the base
                // amount when the room's min or max occupancy is exactly "3". These are string
                // equality tests on the two bounds, not a range test. A room with occupancy from 1
                // to 4 gets no triple line unless TripleUse is set.
                if (!string.IsNullOrWhiteSpace(rate.TripleUse))
                {
                    accomodate.BaseByGuestAmts.BaseByGuestAmt.Add(new BaseByGuestAmt { AmountAfterTax = rate.TripleUse, DecimalPlaces = "2", NumberOfGuests = "3", AgeQualifyingCode = "10" });
                }
                else if (rm?.MinOccupancy == "3" || rm?.MaxOccupancy == "3")
                {
                    accomodate.BaseByGuestAmts.BaseByGuestAmt.Add(new BaseByGuestAmt { AmountAfterTax = rate.AmmountAfterTaxMultipliedBy100, DecimalPlaces = "2", NumberOfGuests = "3", AgeQualifyingCode = "10" });
                }
                // Quad occupancy uses QuadUse, or the base amount when a bound equals "4", by the
                // same string comparison.
                if (!string.IsNullOrWhiteSpace(rate.QuadUse))
                {
                    accomodate.BaseByGuestAmts.BaseByGuestAmt.Add(new BaseByGuestAmt { AmountAfterTax = rate.QuadUse, DecimalPlaces = "2", NumberOfGuests = "4", AgeQualifyingCode = "10" });
                }
                else if (rm?.MinOccupancy == "4" || rm?.MaxOccupancy == "4")
                {
                    accomodate.BaseByGuestAmts.BaseByGuestAmt.Add(new BaseByGuestAmt { AmountAfterTax = rate.AmmountAfterTaxMultipliedBy100, DecimalPlaces = "2", NumberOfGuests = "4", AgeQualifyingCode = "10" });
                }

                // Each message holds exactly one Rate and is appended in input order, so the
                // request lists rates in the order the caller supplied them.
                amountMessage.Rates.Rate.Add(accomodate);
                rateAmountNotifRq.RateAmountMessages.RateAmountMessage.Add(amountMessage);
            }

            // The request is sent once, after all rates are collected. An Errors element in the
            // reply becomes an InvalidOperationException with the raw reply text, so one failing
            // rate fails the whole call.
            using (var client = GetClient(hotelCode, agentSine, password, baseUrl, "OTA_HotelRateAmountNotifRQ.aspx", apiKey, rateAmountNotifRq))
            {
                var result = client.UploadString(baseUrl, Helper.XmlSerializeToString(rateAmountNotifRq));
                var response = Helper.XmlDeserializeFromString<OTA_HotelRateAmountNotifRS>(result);
                if (response.Errors != null)
                {
                    throw new InvalidOperationException($"SmartHOTEL Error: {result}");
                }
            }
        }

        /// <summary>
        /// Returns the hotel's rate plans by one of two routes, chosen by whether apiKey is blank.
        /// With no key it requests the hotel descriptive info and takes FacilityInfo.RatePlans.
        /// With a key it sends a rate-plan request and returns the RatePlans of that reply.
        /// </summary>
        public RatePlans GetRateCodes(string hotelCode, string agentSine, string password, string baseUrl, string apiKey)
        {
            if (string.IsNullOrWhiteSpace(apiKey))
            {
                //old API
                var descriptiveInfoRequest = new OTA_HotelDescriptiveInfoRQ();
                var hotelDescriptionInfo = new HotelDescriptiveInfo { HotelCode = hotelCode };
                // SendData and SendGuestRooms are set to 1, which requests the hotel data and the
                // guest-room section. GetServices and GetAccommodations build the same request.
                hotelDescriptionInfo.HotelInfo.SendData = 1;
                hotelDescriptionInfo.FacilityInfo.SendGuestRooms = 1;
                descriptiveInfoRequest.HotelDescriptiveInfos.Add(hotelDescriptionInfo);

                using (var client = GetClient(hotelCode, agentSine, password, baseUrl, "OTA_HotelDescriptiveInfoRQ.aspx", apiKey, descriptiveInfoRequest))
                {

                    var result = client.UploadString(baseUrl, Helper.XmlSerializeToString(descriptiveInfoRequest));
                    var response = Helper.XmlDeserializeFromString<OTA_HotelDescriptiveInfoRS>(result);
                    if (response.Errors != null)
                    {
                        throw new InvalidOperationException($"SmartHOTEL Error: {result}");
                    }
                    // Only the rate plans under FacilityInfo are returned; the rest of the
                    // descriptive reply is dropped.
                    return response.HotelDescriptiveContents.HotelDescriptiveContent.FacilityInfo.RatePlans;
                }
            }
            else
            {
                //new API
                var availRequest = new OTA_HotelRatePlanRQ();
                var hotelRef = new HotelRef { HotelCode = hotelCode };
                availRequest.RatePlans.RatePlan.Add(new RatePlan { HotelRef = hotelRef });
                // With an API key, GetClient uses baseUrl unchanged, so the page name passed here
                // has no effect on the address.
                using (var client = GetClient(hotelCode, agentSine, password, baseUrl, "OTA_HotelRateAmountNotifRQ.aspx", apiKey, availRequest))
                {
                    var result = client.UploadString(baseUrl, Helper.XmlSerializeToString(availRequest));
                    var response = Helper.XmlDeserializeFromString<OTA_HotelRatePlanRS>(result);
                    // This branch does not check the reply for an Errors element. It returns
                    // whatever RatePlans the parsed reply holds.
                    return response.RatePlans;
                }
            }
        }

        /// <summary>
        /// Prepares a WebClient for one call. As a side effect it writes the credentials into the
        /// request DTO's POS source, so it must be called before the request is serialized. The
        /// caller owns the returned client and must dispose it, which every method here does with a
        /// using block.
        /// </summary>
        public static WebClient GetClient(string hotelCode, string agentSine, string password, string url, string extra, string apiKey, SmartHOTELBase request)
        {
            // Sets the process-wide ServicePointManager protocols, so this affects every later
            // HTTP connection in the application domain, not only this client.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls | SecurityProtocolType.Tls11 | SecurityProtocolType.Tls12;

            var realUrl = string.Empty;

            // Without an API key, the endpoint is the base URL joined with the page name in extra.
            // A trailing slash is added first because Uri combination otherwise replaces the last
            // path segment. For example, a base ending in /api would resolve the page next to api
            // rather than under it.
            if (string.IsNullOrWhiteSpace(apiKey))
            {
                if (!url.EndsWith("/"))
                {
                    url = url + "/";
                }
                realUrl = new Uri(new Uri(url), extra).ToString();
            }
            else
            {
                // With an API key, the base URL is used as given and extra is ignored.
                realUrl = url;
            }

            var client = new MyWebClient();
            client.BaseAddress = realUrl;
            // AgentDutyCode is cleared whichever branch follows.
            request.POS.Source.AgentDutyCode = null;
            // API-key mode: the key goes into RequestorID.ID and the password into
            // MessagePassword. A non-blank agentSine is removed from the XML and sent instead as a
            // WhiteLabelID HTTP header.
            if (!string.IsNullOrWhiteSpace(apiKey))
            {
                request.POS.Source.RequestorID.MessagePassword = password;
                request.POS.Source.RequestorID.ID = apiKey;
                if (!string.IsNullOrWhiteSpace(agentSine))
                {
                    request.POS.Source.AgentSine = null;
                    client.Headers.Add("WhiteLabelID", agentSine);
                }
            }
            else
            {
                // Without a key, both the password and agentSine travel inside the XML POS block.
                request.POS.Source.RequestorID.MessagePassword = password;
                request.POS.Source.AgentSine = agentSine;
            }

            // HTTP credentials, with hotelCode as the user name plus the password, are set only
            // when agentSine is blank. This applies in both modes.
            if (string.IsNullOrWhiteSpace(agentSine))
            {
                client.Credentials = new NetworkCredential(hotelCode, password);
            }
            return client;
        }

        /// <summary>
        /// Reads the hotel's service list from the TPA extension of the descriptive-info reply. It
        /// sends the same request as GetAccommodations but returns a different branch of the reply.
        /// The descriptive info is added after GetClient, which is fine because GetClient only
        /// touches the POS block and serialization happens later.
        /// </summary>
        public static HotelServices GetServices(string hotelCode, string agentSine, string password, string url, string apiKey)
        {
            var availRequest = new OTA_HotelDescriptiveInfoRQ();
            // PrimaryLangID "eng" is the three-letter language code for English. The old branch of
            // GetRateCodes does not set it.
            availRequest.PrimaryLangID = "eng";
            using (var client = GetClient(hotelCode, agentSine, password, url, "OTA_HotelDescriptiveInfoRQ.aspx", apiKey, availRequest))
            {
                var hotelDescriptionInfo = new HotelDescriptiveInfo { HotelCode = hotelCode };
                hotelDescriptionInfo.HotelInfo.SendData = 1;
                hotelDescriptionInfo.FacilityInfo.SendGuestRooms = 1;
                availRequest.HotelDescriptiveInfos.Add(hotelDescriptionInfo);

                var result = client.UploadString(url, Helper.XmlSerializeToString(availRequest));
                var response = Helper.XmlDeserializeFromString<OTA_HotelDescriptiveInfoRS>(result);
                // An Errors element in the reply becomes an InvalidOperationException containing
                // the raw reply.
                if (response.Errors != null)
                {
                    throw new InvalidOperationException($"SmartHOTEL Error: {result}");
                }
                return response.HotelDescriptiveContents.HotelDescriptiveContent.TPA_Extensions.HotelInfo.HotelServices;
            }
        }

        /// <summary>
        /// Returns the hotel's guest rooms from FacilityInfo. SetRates uses them to read each
        /// room's min and max occupancy.
        /// </summary>
        public GuestRooms GetAccommodations(string hotelCode, string agentSine, string password, string url, string apiKey)
        {
            var availRequest = new OTA_HotelDescriptiveInfoRQ();
            availRequest.PrimaryLangID = "eng";
            using (var client = GetClient(hotelCode, agentSine, password, url, "OTA_HotelDescriptiveInfoRQ.aspx", apiKey, availRequest))
            {
                var hotelDescriptionInfo = new HotelDescriptiveInfo { HotelCode = hotelCode };
                hotelDescriptionInfo.HotelInfo.SendData = 1;
                hotelDescriptionInfo.FacilityInfo.SendGuestRooms = 1;
                availRequest.HotelDescriptiveInfos.Add(hotelDescriptionInfo);

                var result = client.UploadString(url, Helper.XmlSerializeToString(availRequest));
                var response = Helper.XmlDeserializeFromString<OTA_HotelDescriptiveInfoRS>(result);
                if (response.Errors != null)
                {
                    throw new InvalidOperationException($"SmartHOTEL Error: {result}");
                }
                return response.HotelDescriptiveContents.HotelDescriptiveContent.FacilityInfo.GuestRooms;
            }
        }

        /// <summary>
        /// Builds booking-rule messages from restriction ranges with a per-range algorithm. One
        /// range can yield an open/close template pair, per-weekday open messages carrying that
        /// weekday's min and max stay, and a master-open message with arrival and departure closed.
        /// All messages go into one request, which CombineMessages merges before it is posted once.
        /// The caller's list is sorted in place by Start.
        /// </summary>
        public void SetRestrictions(string smartHotelHotelCode, string smartHotelAgentSine, string password, List<RestrictionBase> restrities, string baseUrl, string apiKey)
        {
            var availRequest = new OTA_HotelBookingRuleNotifRQ();
            // Sorting by Start changes the caller's list. CombineMessages later relies on date
            // order, because it joins a message only onto one that came before it.
            restrities.Sort((a, b) =>
            {
                return a.Start.CompareTo(b.Start);
            });
            availRequest.TPA_Extensions = new TPA_Extensions();
            availRequest.TPA_Extensions.UpdateRnAForVirtualProperties = "true";
            List<RestrictionBase> combinedRestricties = new List<RestrictionBase>();
            foreach (var allotment in restrities)
            {
                //work out days
                AankomstDagen days = 0;
                // days collects the weekday flags that occur between Start and End inclusive,
                // using the switch below. Example: Start on a Friday and End on the following
                // Sunday gives Vrijdag | Zaterdag | Zondag. Any range of seven days or more sets
                // all seven flags. If End is before Start, days stays 0 and no weekday is handled
                // in the ActiveDays branch.
                for (var day = allotment.Start; day <= allotment.End; day = day.AddDays(1))
                {
                    switch (day.DayOfWeek)
                    {
                        case DayOfWeek.Monday:
                            days |= AankomstDagen.Maandag;
                            break;
                        case DayOfWeek.Tuesday:
                            days |= AankomstDagen.Dinsdag;
                            break;
                        case DayOfWeek.Wednesday:
                            days |= AankomstDagen.Woensdag;
                            break;
                        case DayOfWeek.Thursday:
                            days |= AankomstDagen.Donderdag;
                            break;
                        case DayOfWeek.Friday:
                            days |= AankomstDagen.Vrijdag;
                            break;
                        case DayOfWeek.Saturday:
                            days |= AankomstDagen.Zaterdag;
                            break;
                        case DayOfWeek.Sunday:
                            days |= AankomstDagen.Zondag;
                            break;
                    }

                }

                combinedRestricties.Add(allotment);
                availRequest.RuleMessages.HotelCode = smartHotelHotelCode;
                // ruleMessage is the base message for this range. Depending on the branch below,
                // it is sent as a plain Open or Close message, or as the master-open message for
                // active days that do not allow arrival.
                var ruleMessage = new RuleMessage();
                ruleMessage.StatusApplicationControl = new StatusApplicationControl();
                ruleMessage.StatusApplicationControl.Start = allotment.Start.ToString("yyyy-MM-dd");
                ruleMessage.StatusApplicationControl.End = allotment.End.ToString("yyyy-MM-dd");
                ruleMessage.StatusApplicationControl.InvTypeCode = allotment.RoomId;
                ruleMessage.StatusApplicationControl.RatePlanCode = allotment.RatePlanCode;
                // Rate tier "1" is set on every message this method builds.
                ruleMessage.StatusApplicationControl.RateTier = "1";
                bool needOpenMasterRec = false;
                // A non-zero ActiveDays means the rules differ per weekday. Zero means the whole
                // range gets a single Open or Close status taken from Closed.
                if (allotment.ActiveDays != 0)
                {
                    //work out what we need
                    var ruleMeccageOpen = new RuleMessage();
                    // ruleMeccageOpen and ruleMessageClose are templates over the same range,
                    // room, rate plan and tier. One has Master, Arrival and Departure all Open;
                    // the other has all three Closed. The day loop marks which weekdays each
                    // template applies to, and opened days are later moved into per-day messages
                    // that carry length-of-stay rules.
                    ruleMeccageOpen.StatusApplicationControl = new StatusApplicationControl();
                    ruleMeccageOpen.StatusApplicationControl.Start = allotment.Start.ToString("yyyy-MM-dd");
                    ruleMeccageOpen.StatusApplicationControl.End = allotment.End.ToString("yyyy-MM-dd");
                    ruleMeccageOpen.StatusApplicationControl.InvTypeCode = allotment.RoomId;
                    ruleMeccageOpen.StatusApplicationControl.RatePlanCode = allotment.RatePlanCode;
                    ruleMeccageOpen.StatusApplicationControl.RateTier = "1";
                    ruleMeccageOpen.BookingRules.BookingRule.RestrictionStatus.Add(new RestrictionStatus { Status = "Open", Restriction = "Master" });
                    ruleMeccageOpen.BookingRules.BookingRule.RestrictionStatus.Add(new RestrictionStatus { Status = "Open", Restriction = "Arrival" });
                    ruleMeccageOpen.BookingRules.BookingRule.RestrictionStatus.Add(new RestrictionStatus { Status = "Open", Restriction = "Departure" });

                    var ruleMessageClose = new RuleMessage();
                    ruleMessageClose.StatusApplicationControl = new StatusApplicationControl();
                    ruleMessageClose.StatusApplicationControl.Start = allotment.Start.ToString("yyyy-MM-dd");
                    ruleMessageClose.StatusApplicationControl.End = allotment.End.ToString("yyyy-MM-dd");
                    ruleMessageClose.StatusApplicationControl.InvTypeCode = allotment.RoomId;
                    ruleMessageClose.StatusApplicationControl.RatePlanCode = allotment.RatePlanCode;
                    ruleMessageClose.StatusApplicationControl.RateTier = "1";
                    ruleMessageClose.BookingRules.BookingRule.RestrictionStatus.Add(new RestrictionStatus { Status = "Close", Restriction = "Master" });
                    ruleMessageClose.BookingRules.BookingRule.RestrictionStatus.Add(new RestrictionStatus { Status = "Close", Restriction = "Arrival" });
                    ruleMessageClose.BookingRules.BookingRule.RestrictionStatus.Add(new RestrictionStatus { Status = "Close", Restriction = "Departure" });
                    // Walks every value of AankomstDagen except none, handling only the weekdays
                    // whose flag is set in days.
                    foreach (AankomstDagen day in Enum.GetValues(typeof(AankomstDagen)))
                    {
                        if (day != AankomstDagen.none)
                        {
                            if ((days & day) == day)
                            {
                                //check if we need this day
                                var haveDay = false;
                                // haveDay ends up true when this weekday's flag is in ActiveDays
                                // and the range is not Closed. A Closed range therefore never
                                // opens a weekday, even one listed in ActiveDays.
                                if ((day & (AankomstDagen)allotment.ActiveDays) == AankomstDagen.Maandag && !allotment.Closed)
                                {
                                    haveDay = true;
                                }
                                if ((day & (AankomstDagen)allotment.ActiveDays) == AankomstDagen.Dinsdag && !allotment.Closed)
                                {
                                    haveDay = true;

                                }
                                if ((day & (AankomstDagen)allotment.ActiveDays) == AankomstDagen.Woensdag && !allotment.Closed)
                                {
                                    haveDay = true;

                                }
                                if ((day & (AankomstDagen)allotment.ActiveDays) == AankomstDagen.Donderdag && !allotment.Closed)
                                {
                                    haveDay = true;

                                }
                                if ((day & (AankomstDagen)allotment.ActiveDays) == AankomstDagen.Vrijdag && !allotment.Closed)
                                {
                                    haveDay = true;

                                }
                                if ((day & (AankomstDagen)allotment.ActiveDays) == AankomstDagen.Zaterdag && !allotment.Closed)
                                {
                                    haveDay = true;

                                }
                                if ((day & (AankomstDagen)allotment.ActiveDays) == AankomstDagen.Zondag && !allotment.Closed)
                                {
                                    haveDay = true;
                                }

                                // Each weekday follows a three-way table. Active with arrival
                                // allowed in ArrivalDays goes to the open template. Active with
                                // arrival not allowed goes to ruleMessage and requests the
                                // master-open record. Not active goes to the close template,
                                // whatever ArrivalDays says. Example: Monday active, ArrivalDays
                                // without Maandag and not Closed sets ruleMessage.Mon and
                                // needOpenMasterRec. The same block repeats for each weekday
                                // below.
                                if (day == AankomstDagen.Maandag && (allotment.ArrivalDays & (int)AankomstDagen.Maandag) != (int)AankomstDagen.Maandag)
                                {
                                    if (!haveDay)
                                    {
                                        ruleMessageClose.StatusApplicationControl.Mon = "true";
                                    }
                                    else
                                    {
                                        ruleMessage.StatusApplicationControl.Mon = "true";
                                        needOpenMasterRec = true;
                                    }
                                }
                                else if (day == AankomstDagen.Maandag)
                                {
                                    if (haveDay)
                                    {
                                        ruleMeccageOpen.StatusApplicationControl.Mon = "true";
                                    }
                                    else
                                    {
                                        ruleMessageClose.StatusApplicationControl.Mon = "true";
                                    }
                                }
                                if (day == AankomstDagen.Dinsdag && (allotment.ArrivalDays & (int)AankomstDagen.Dinsdag) != (int)AankomstDagen.Dinsdag)
                                {
                                    if (!haveDay)
                                    {
                                        ruleMessageClose.StatusApplicationControl.Tue = "true";
                                    }
                                    else
                                    {
                                        ruleMessage.StatusApplicationControl.Tue = "true";
                                        needOpenMasterRec = true;
                                    }
                                }
                                else if (day == AankomstDagen.Dinsdag)
                                {
                                    if (haveDay)
                                    {
                                        ruleMeccageOpen.StatusApplicationControl.Tue = "true";
                                    }
                                    else
                                    {
                                        ruleMessageClose.StatusApplicationControl.Tue = "true";
                                    }
                                }
                                if (day == AankomstDagen.Woensdag && (allotment.ArrivalDays & (int)AankomstDagen.Woensdag) != (int)AankomstDagen.Woensdag)
                                {
                                    if (!haveDay)
                                    {
                                        ruleMessageClose.StatusApplicationControl.Weds = "true";
                                    }
                                    else
                                    {
                                        ruleMessage.StatusApplicationControl.Weds = "true";
                                        needOpenMasterRec = true;
                                    }
                                }
                                else if (day == AankomstDagen.Woensdag)
                                {
                                    if (haveDay)
                                    {
                                        ruleMeccageOpen.StatusApplicationControl.Weds = "true";
                                    }
                                    else
                                    {
                                        ruleMessageClose.StatusApplicationControl.Weds = "true";
                                    }
                                }
                                if (day == AankomstDagen.Donderdag && (allotment.ArrivalDays & (int)AankomstDagen.Donderdag) != (int)AankomstDagen.Donderdag)
                                {
                                    if (!haveDay)
                                    {
                                        ruleMessageClose.StatusApplicationControl.Thur = "true";
                                    }
                                    else
                                    {
                                        ruleMessage.StatusApplicationControl.Thur = "true";
                                        needOpenMasterRec = true;
                                    }
                                }
                                else if (day == AankomstDagen.Donderdag)
                                {
                                    if (haveDay)
                                    {
                                        ruleMeccageOpen.StatusApplicationControl.Thur = "true";
                                    }
                                    else
                                    {
                                        ruleMessageClose.StatusApplicationControl.Thur = "true";
                                    }
                                }
                                if (day == AankomstDagen.Vrijdag && (allotment.ArrivalDays & (int)AankomstDagen.Vrijdag) != (int)AankomstDagen.Vrijdag)
                                {
                                    if (!haveDay)
                                    {
                                        ruleMessageClose.StatusApplicationControl.Fri = "true";
                                    }
                                    else
                                    {
                                        ruleMessage.StatusApplicationControl.Fri = "true";
                                        needOpenMasterRec = true;
                                    }
                                }
                                else if (day == AankomstDagen.Vrijdag)
                                {
                                    if (haveDay)
                                    {
                                        ruleMeccageOpen.StatusApplicationControl.Fri = "true";
                                    }
                                    else
                                    {
                                        ruleMessageClose.StatusApplicationControl.Fri = "true";
                                    }
                                }
                                if (day == AankomstDagen.Zaterdag && (allotment.ArrivalDays & (int)AankomstDagen.Zaterdag) != (int)AankomstDagen.Zaterdag)
                                {
                                    if (!haveDay)
                                    {
                                        ruleMessageClose.StatusApplicationControl.Sat = "true";
                                    }
                                    else
                                    {
                                        ruleMessage.StatusApplicationControl.Sat = "true";
                                        needOpenMasterRec = true;
                                    }
                                }
                                else if (day == AankomstDagen.Zaterdag)
                                {
                                    if (haveDay)
                                    {
                                        ruleMeccageOpen.StatusApplicationControl.Sat = "true";
                                    }
                                    else
                                    {
                                        ruleMessageClose.StatusApplicationControl.Sat = "true";
                                    }
                                }
                                if (day == AankomstDagen.Zondag && (allotment.ArrivalDays & (int)AankomstDagen.Zondag) != (int)AankomstDagen.Zondag)
                                {
                                    if (!haveDay)
                                    {
                                        ruleMessageClose.StatusApplicationControl.Sun = "true";
                                    }
                                    else
                                    {
                                        ruleMessage.StatusApplicationControl.Sun = "true";
                                        needOpenMasterRec = true;
                                    }
                                }
                                else if (day == AankomstDagen.Zondag)
                                {
                                    if (haveDay)
                                    {
                                        ruleMeccageOpen.StatusApplicationControl.Sun = "true";
                                    }
                                    else
                                    {
                                        ruleMessageClose.StatusApplicationControl.Sun = "true";
                                    }
                                }
                            }
                        }
                    }
                    //add min and max rules
                    ruleMeccageOpen.BookingRules.BookingRule.LengthsOfStay = new LengthsOfStay();

                    // Each weekday marked on the open template is moved into its own open message
                    // carrying that weekday's min and max stay, and the template flag is cleared.
                    // Monday always creates a new message. The later weekdays first look for an
                    // existing message they can simply add their flag to.
                    if (ruleMeccageOpen.StatusApplicationControl.Mon == "true")
                    {
                        ruleMeccageOpen.StatusApplicationControl.Mon = null;
                        var rule = new RuleMessage();
                        rule.StatusApplicationControl = new StatusApplicationControl();
                        rule.StatusApplicationControl.Start = allotment.Start.ToString("yyyy-MM-dd");
                        rule.StatusApplicationControl.End = allotment.End.ToString("yyyy-MM-dd");
                        rule.StatusApplicationControl.InvTypeCode = allotment.RoomId;
                        rule.StatusApplicationControl.RatePlanCode = allotment.RatePlanCode;
                        rule.StatusApplicationControl.RateTier = "1";
                        rule.BookingRules.BookingRule.RestrictionStatus.Add(new RestrictionStatus { Status = "Open", Restriction = "Master" });
                        rule.BookingRules.BookingRule.RestrictionStatus.Add(new RestrictionStatus { Status = "Open", Restriction = "Arrival" });
                        rule.BookingRules.BookingRule.RestrictionStatus.Add(new RestrictionStatus { Status = "Open", Restriction = "Departure" });
                        rule.StatusApplicationControl.Mon = "true";
                        // The Ma values serve Monday. A missing maximum is sent as "0".
                        rule.BookingRules.BookingRule.LengthsOfStay.LengthOfStay.Add(new LengthOfStay { Time = allotment.MinLenghtOfStayMa.ToString(), MinMaxMessageType = "SetMinLOS" });
                        rule.BookingRules.BookingRule.LengthsOfStay.LengthOfStay.Add(new LengthOfStay { Time = allotment.MaxLenghtOfStayMa.GetValueOrDefault(0).ToString(), MinMaxMessageType = "SetMaxLOS" });
                        availRequest.RuleMessages.RuleMessage.Add(rule);
                    }
                    if (ruleMeccageOpen.StatusApplicationControl.Tue == "true")
                    {
                        ruleMeccageOpen.StatusApplicationControl.Tue = null;
                        // The match compares Start, End, RatePlanCode and the min and max stay
                        // strings, but not InvTypeCode. It searches every message added so far in
                        // this request, including those from earlier ranges. Example: Monday with
                        // min 3 and no max creates a message with SetMinLOS "3" and SetMaxLOS "0".
                        // Tuesday with Di values 3 and none then matches it, so one message covers
                        // Mon and Tue.
                        var rule = availRequest.RuleMessages.RuleMessage.FirstOrDefault(m => m.StatusApplicationControl.Start == allotment.Start.ToString("yyyy-MM-dd")
                            && m.StatusApplicationControl.End == allotment.End.ToString("yyyy-MM-dd")
                            && m.BookingRules.BookingRule.LengthsOfStay.LengthOfStay.Any(l => l.MinMaxMessageType == "SetMinLOS" && l.Time == allotment.MinLenghtOfStayDi.ToString())
                            && m.BookingRules.BookingRule.LengthsOfStay.LengthOfStay.Any(l => l.MinMaxMessageType == "SetMaxLOS" && l.Time == allotment.MaxLenghtOfStayDi.GetValueOrDefault(0).ToString())
                            && m.StatusApplicationControl.RatePlanCode == allotment.RatePlanCode);
                        if (rule != null)
                        {
                            rule.StatusApplicationControl.Tue = "true";
                        }
                        else
                        {
                            var newRule = new RuleMessage();
                            newRule.StatusApplicationControl = new StatusApplicationControl();
                            newRule.StatusApplicationControl.Start = allotment.Start.ToString("yyyy-MM-dd");
                            newRule.StatusApplicationControl.End = allotment.End.ToString("yyyy-MM-dd");
                            newRule.StatusApplicationControl.InvTypeCode = allotment.RoomId;
                            newRule.StatusApplicationControl.RatePlanCode = allotment.RatePlanCode;
                            newRule.StatusApplicationControl.RateTier = "1";
                            newRule.BookingRules.BookingRule.RestrictionStatus.Add(new RestrictionStatus { Status = "Open", Restriction = "Master" });
                            newRule.BookingRules.BookingRule.RestrictionStatus.Add(new RestrictionStatus { Status = "Open", Restriction = "Arrival" });
                            newRule.BookingRules.BookingRule.RestrictionStatus.Add(new RestrictionStatus { Status = "Open", Restriction = "Departure" });
                            newRule.StatusApplicationControl.Tue = "true";
                            newRule.BookingRules.BookingRule.LengthsOfStay.LengthOfStay.Add(new LengthOfStay { Time = allotment.MinLenghtOfStayDi.ToString(), MinMaxMessageType = "SetMinLOS" });
                            newRule.BookingRules.BookingRule.LengthsOfStay.LengthOfStay.Add(new LengthOfStay { Time = allotment.MaxLenghtOfStayDi.GetValueOrDefault(0).ToString(), MinMaxMessageType = "SetMaxLOS" });
                            availRequest.RuleMessages.RuleMessage.Add(newRule);
                        }
                    }
                    // Wednesday through Sunday repeat the Tuesday find-or-create step, using the
                    // Wo, Do, Vr, Za and Zo values respectively.
                    if (ruleMeccageOpen.StatusApplicationControl.Weds == "true")
                    {
                        ruleMeccageOpen.StatusApplicationControl.Weds = null;
                        var rule = availRequest.RuleMessages.RuleMessage.FirstOrDefault(m => m.StatusApplicationControl.Start == allotment.Start.ToString("yyyy-MM-dd")
                            && m.StatusApplicationControl.End == allotment.End.ToString("yyyy-MM-dd")
                            && m.BookingRules.BookingRule.LengthsOfStay.LengthOfStay.Any(l => l.MinMaxMessageType == "SetMinLOS" && l.Time == allotment.MinLenghtOfStayWo.ToString())
                            && m.BookingRules.BookingRule.LengthsOfStay.LengthOfStay.Any(l => l.MinMaxMessageType == "SetMaxLOS" && l.Time == allotment.MaxLenghtOfStayWo.GetValueOrDefault(0).ToString())
                            && m.StatusApplicationControl.RatePlanCode == allotment.RatePlanCode
                            );
                        if (rule != null)
                        {
                            rule.StatusApplicationControl.Weds = "true";
                        }
                        else
                        {
                            var newRule = new RuleMessage();
                            newRule.StatusApplicationControl = new StatusApplicationControl();
                            newRule.StatusApplicationControl.Start = allotment.Start.ToString("yyyy-MM-dd");
                            newRule.StatusApplicationControl.End = allotment.End.ToString("yyyy-MM-dd");
                            newRule.StatusApplicationControl.InvTypeCode = allotment.RoomId;
                            newRule.StatusApplicationControl.RatePlanCode = allotment.RatePlanCode;
                            newRule.StatusApplicationControl.RateTier = "1";
                            newRule.BookingRules.BookingRule.RestrictionStatus.Add(new RestrictionStatus { Status = "Open", Restriction = "Master" });
                            newRule.BookingRules.BookingRule.RestrictionStatus.Add(new RestrictionStatus { Status = "Open", Restriction = "Arrival" });
                            newRule.BookingRules.BookingRule.RestrictionStatus.Add(new RestrictionStatus { Status = "Open", Restriction = "Departure" });
                            newRule.StatusApplicationControl.Weds = "true";
                            newRule.BookingRules.BookingRule.LengthsOfStay.LengthOfStay.Add(new LengthOfStay { Time = allotment.MinLenghtOfStayWo.ToString(), MinMaxMessageType = "SetMinLOS" });
                            newRule.BookingRules.BookingRule.LengthsOfStay.LengthOfStay.Add(new LengthOfStay { Time = allotment.MaxLenghtOfStayWo.GetValueOrDefault(0).ToString(), MinMaxMessageType = "SetMaxLOS" });
                            availRequest.RuleMessages.RuleMessage.Add(newRule);
                        }
                    }
                    if (ruleMeccageOpen.StatusApplicationControl.Thur == "true")
                    {
                        ruleMeccageOpen.StatusApplicationControl.Thur = null;
                        var rule = availRequest.RuleMessages.RuleMessage.FirstOrDefault(m => m.StatusApplicationControl.Start == allotment.Start.ToString("yyyy-MM-dd")
                            && m.StatusApplicationControl.End == allotment.End.ToString("yyyy-MM-dd")
                            && m.BookingRules.BookingRule.LengthsOfStay.LengthOfStay.Any(l => l.MinMaxMessageType == "SetMinLOS" && l.Time == allotment.MinLenghtOfStayDo.ToString())
                            && m.BookingRules.BookingRule.LengthsOfStay.LengthOfStay.Any(l => l.MinMaxMessageType == "SetMaxLOS" && l.Time == allotment.MaxLenghtOfStayDo.GetValueOrDefault(0).ToString())
                            && m.StatusApplicationControl.RatePlanCode == allotment.RatePlanCode
                            );
                        if (rule != null)
                        {
                            rule.StatusApplicationControl.Thur = "true";
                        }
                        else
                        {
                            var newRule = new RuleMessage();
                            newRule.StatusApplicationControl = new StatusApplicationControl();
                            newRule.StatusApplicationControl.Start = allotment.Start.ToString("yyyy-MM-dd");
                            newRule.StatusApplicationControl.End = allotment.End.ToString("yyyy-MM-dd");
                            newRule.StatusApplicationControl.InvTypeCode = allotment.RoomId;
                            newRule.StatusApplicationControl.RatePlanCode = allotment.RatePlanCode;
                            newRule.StatusApplicationControl.RateTier = "1";
                            newRule.BookingRules.BookingRule.RestrictionStatus.Add(new RestrictionStatus { Status = "Open", Restriction = "Master" });
                            newRule.BookingRules.BookingRule.RestrictionStatus.Add(new RestrictionStatus { Status = "Open", Restriction = "Arrival" });
                            newRule.BookingRules.BookingRule.RestrictionStatus.Add(new RestrictionStatus { Status = "Open", Restriction = "Departure" });
                            newRule.StatusApplicationControl.Thur = "true";
                            newRule.BookingRules.BookingRule.LengthsOfStay.LengthOfStay.Add(new LengthOfStay { Time = allotment.MinLenghtOfStayDo.ToString(), MinMaxMessageType = "SetMinLOS" });
                            newRule.BookingRules.BookingRule.LengthsOfStay.LengthOfStay.Add(new LengthOfStay { Time = allotment.MaxLenghtOfStayDo.GetValueOrDefault(0).ToString(), MinMaxMessageType = "SetMaxLOS" });
                            availRequest.RuleMessages.RuleMessage.Add(newRule);
                        }
                    }
                    if (ruleMeccageOpen.StatusApplicationControl.Fri == "true")
                    {
                        ruleMeccageOpen.StatusApplicationControl.Fri = null;
                        var rule = availRequest.RuleMessages.RuleMessage.FirstOrDefault(m => m.StatusApplicationControl.Start == allotment.Start.ToString("yyyy-MM-dd")
                            && m.StatusApplicationControl.End == allotment.End.ToString("yyyy-MM-dd")
                            && m.BookingRules.BookingRule.LengthsOfStay.LengthOfStay.Any(l => l.MinMaxMessageType == "SetMinLOS" && l.Time == allotment.MinLenghtOfStayVr.ToString())
                            && m.BookingRules.BookingRule.LengthsOfStay.LengthOfStay.Any(l => l.MinMaxMessageType == "SetMaxLOS" && l.Time == allotment.MaxLenghtOfStayVr.GetValueOrDefault(0).ToString())
                            && m.StatusApplicationControl.RatePlanCode == allotment.RatePlanCode
                            );
                        if (rule != null)
                        {
                            rule.StatusApplicationControl.Fri = "true";
                        }
                        else
                        {
                            var newRule = new RuleMessage();
                            newRule.StatusApplicationControl = new StatusApplicationControl();
                            newRule.StatusApplicationControl.Start = allotment.Start.ToString("yyyy-MM-dd");
                            newRule.StatusApplicationControl.End = allotment.End.ToString("yyyy-MM-dd");
                            newRule.StatusApplicationControl.InvTypeCode = allotment.RoomId;
                            newRule.StatusApplicationControl.RatePlanCode = allotment.RatePlanCode;
                            newRule.StatusApplicationControl.RateTier = "1";
                            newRule.BookingRules.BookingRule.RestrictionStatus.Add(new RestrictionStatus { Status = "Open", Restriction = "Master" });
                            newRule.BookingRules.BookingRule.RestrictionStatus.Add(new RestrictionStatus { Status = "Open", Restriction = "Arrival" });
                            newRule.BookingRules.BookingRule.RestrictionStatus.Add(new RestrictionStatus { Status = "Open", Restriction = "Departure" });
                            newRule.StatusApplicationControl.Fri = "true";
                            newRule.BookingRules.BookingRule.LengthsOfStay.LengthOfStay.Add(new LengthOfStay { Time = allotment.MinLenghtOfStayVr.ToString(), MinMaxMessageType = "SetMinLOS" });
                            newRule.BookingRules.BookingRule.LengthsOfStay.LengthOfStay.Add(new LengthOfStay { Time = allotment.MaxLenghtOfStayVr.GetValueOrDefault(0).ToString(), MinMaxMessageType = "SetMaxLOS" });
                            availRequest.RuleMessages.RuleMessage.Add(newRule);
                        }
                    }
                    if (ruleMeccageOpen.StatusApplicationControl.Sat == "true")
                    {
                        ruleMeccageOpen.StatusApplicationControl.Sat = null;
                        var rule = availRequest.RuleMessages.RuleMessage.FirstOrDefault(m => m.StatusApplicationControl.Start == allotment.Start.ToString("yyyy-MM-dd")
                            && m.StatusApplicationControl.End == allotment.End.ToString("yyyy-MM-dd")
                            && m.BookingRules.BookingRule.LengthsOfStay.LengthOfStay.Any(l => l.MinMaxMessageType == "SetMinLOS" && l.Time == allotment.MinLenghtOfStayZa.ToString())
                            && m.BookingRules.BookingRule.LengthsOfStay.LengthOfStay.Any(l => l.MinMaxMessageType == "SetMaxLOS" && l.Time == allotment.MaxLenghtOfStayZa.GetValueOrDefault(0).ToString())
                            && m.StatusApplicationControl.RatePlanCode == allotment.RatePlanCode
                            );
                        if (rule != null)
                        {
                            rule.StatusApplicationControl.Sat = "true";
                        }
                        else
                        {
                            var newRule = new RuleMessage();
                            newRule.StatusApplicationControl = new StatusApplicationControl();
                            newRule.StatusApplicationControl.Start = allotment.Start.ToString("yyyy-MM-dd");
                            newRule.StatusApplicationControl.End = allotment.End.ToString("yyyy-MM-dd");
                            newRule.StatusApplicationControl.InvTypeCode = allotment.RoomId;
                            newRule.StatusApplicationControl.RatePlanCode = allotment.RatePlanCode;
                            newRule.StatusApplicationControl.RateTier = "1";
                            newRule.BookingRules.BookingRule.RestrictionStatus.Add(new RestrictionStatus { Status = "Open", Restriction = "Master" });
                            newRule.BookingRules.BookingRule.RestrictionStatus.Add(new RestrictionStatus { Status = "Open", Restriction = "Arrival" });
                            newRule.BookingRules.BookingRule.RestrictionStatus.Add(new RestrictionStatus { Status = "Open", Restriction = "Departure" });
                            newRule.StatusApplicationControl.Sat = "true";
                            newRule.BookingRules.BookingRule.LengthsOfStay.LengthOfStay.Add(new LengthOfStay { Time = allotment.MinLenghtOfStayZa.ToString(), MinMaxMessageType = "SetMinLOS" });
                            newRule.BookingRules.BookingRule.LengthsOfStay.LengthOfStay.Add(new LengthOfStay { Time = allotment.MaxLenghtOfStayZa.GetValueOrDefault(0).ToString(), MinMaxMessageType = "SetMaxLOS" });
                            availRequest.RuleMessages.RuleMessage.Add(newRule);
                        }
                    }
                    if (ruleMeccageOpen.StatusApplicationControl.Sun == "true")
                    {
                        ruleMeccageOpen.StatusApplicationControl.Sun = null;
                        var rule = availRequest.RuleMessages.RuleMessage.FirstOrDefault(m => m.StatusApplicationControl.Start == allotment.Start.ToString("yyyy-MM-dd")
                            && m.StatusApplicationControl.End == allotment.End.ToString("yyyy-MM-dd")
                            && m.BookingRules.BookingRule.LengthsOfStay.LengthOfStay.Any(l => l.MinMaxMessageType == "SetMinLOS" && l.Time == allotment.MinLenghtOfStayZo.ToString())
                            && m.BookingRules.BookingRule.LengthsOfStay.LengthOfStay.Any(l => l.MinMaxMessageType == "SetMaxLOS" && l.Time == allotment.MaxLenghtOfStayZo.GetValueOrDefault(0).ToString())
                            && m.StatusApplicationControl.RatePlanCode == allotment.RatePlanCode
                            );
                        if (rule != null)
                        {
                            rule.StatusApplicationControl.Sun = "true";
                        }
                        else
                        {
                            var newRule = new RuleMessage();
                            newRule.StatusApplicationControl = new StatusApplicationControl();
                            newRule.StatusApplicationControl.Start = allotment.Start.ToString("yyyy-MM-dd");
                            newRule.StatusApplicationControl.End = allotment.End.ToString("yyyy-MM-dd");
                            newRule.StatusApplicationControl.InvTypeCode = allotment.RoomId;
                            newRule.StatusApplicationControl.RatePlanCode = allotment.RatePlanCode;
                            newRule.StatusApplicationControl.RateTier = "1";
                            newRule.BookingRules.BookingRule.RestrictionStatus.Add(new RestrictionStatus { Status = "Open", Restriction = "Master" });
                            newRule.BookingRules.BookingRule.RestrictionStatus.Add(new RestrictionStatus { Status = "Open", Restriction = "Arrival" });
                            newRule.BookingRules.BookingRule.RestrictionStatus.Add(new RestrictionStatus { Status = "Open", Restriction = "Departure" });
                            newRule.StatusApplicationControl.Sun = "true";
                            newRule.BookingRules.BookingRule.LengthsOfStay.LengthOfStay.Add(new LengthOfStay { Time = allotment.MinLenghtOfStayZo.ToString(), MinMaxMessageType = "SetMinLOS" });
                            newRule.BookingRules.BookingRule.LengthsOfStay.LengthOfStay.Add(new LengthOfStay { Time = allotment.MaxLenghtOfStayZo.GetValueOrDefault(0).ToString(), MinMaxMessageType = "SetMaxLOS" });
                            availRequest.RuleMessages.RuleMessage.Add(newRule);
                        }
                    }
                    // The open template is added only if a weekday flag is still set on it after
                    // the moves above.
                    if (ruleMeccageOpen.StatusApplicationControl.Mon != null
                    || ruleMeccageOpen.StatusApplicationControl.Tue != null
                    || ruleMeccageOpen.StatusApplicationControl.Weds != null
                    || ruleMeccageOpen.StatusApplicationControl.Thur != null
                    || ruleMeccageOpen.StatusApplicationControl.Fri != null
                    || ruleMeccageOpen.StatusApplicationControl.Sat != null
                    || ruleMeccageOpen.StatusApplicationControl.Sun != null)
                    {
                        availRequest.RuleMessages.RuleMessage.Add(ruleMeccageOpen);
                    }
                    // The close template is sent when any weekday fell into the not-active case,
                    // and it gets a minimum stay of 1.
                    if (ruleMessageClose.StatusApplicationControl.Mon != null
                    || ruleMessageClose.StatusApplicationControl.Tue != null
                    || ruleMessageClose.StatusApplicationControl.Weds != null
                    || ruleMessageClose.StatusApplicationControl.Thur != null
                    || ruleMessageClose.StatusApplicationControl.Fri != null
                    || ruleMessageClose.StatusApplicationControl.Sat != null
                    || ruleMessageClose.StatusApplicationControl.Sun != null)
                    {
                        ruleMessageClose.BookingRules.BookingRule.LengthsOfStay.LengthOfStay.Add(new LengthOfStay { Time = "1", MinMaxMessageType = "SetMinLOS" });
                        availRequest.RuleMessages.RuleMessage.Add(ruleMessageClose);
                    }
                    // needOpenMasterRec marks active weekdays where arrival is not allowed. For
                    // those weekdays the message keeps Master open but closes Arrival and
                    // Departure.
                    if (needOpenMasterRec)
                    {
                        ruleMessage.BookingRules.BookingRule.RestrictionStatus.Add(new RestrictionStatus { Status = "Open", Restriction = "Master" });
                        ruleMessage.BookingRules.BookingRule.RestrictionStatus.Add(new RestrictionStatus { Status = "Close", Restriction = "Arrival" });
                        ruleMessage.BookingRules.BookingRule.RestrictionStatus.Add(new RestrictionStatus { Status = "Close", Restriction = "Departure" });
                        availRequest.RuleMessages.RuleMessage.Add(ruleMessage);
                    }
                }
                else
                {
                    // Without per-day rules, a single status with no Restriction name opens or
                    // closes the whole range according to Closed.
                    if (allotment.Closed)
                    {

                        ruleMessage.BookingRules.BookingRule.RestrictionStatus.Add(new RestrictionStatus { Status = "Close" });
                    }
                    else
                    {
                        ruleMessage.BookingRules.BookingRule.RestrictionStatus.Add(new RestrictionStatus { Status = "Open" });
                    }
                    availRequest.RuleMessages.RuleMessage.Add(ruleMessage);
                }
                // This runs after ruleMessage may already have been added to the request. The list
                // holds the same object, so the minimum stay of 1 still appears in what is
                // serialized. It replaces any LengthsOfStay already on ruleMessage.
                ruleMessage.BookingRules.BookingRule.LengthsOfStay = new LengthsOfStay();
                ruleMessage.BookingRules.BookingRule.LengthsOfStay.LengthOfStay.Add(new LengthOfStay { Time = "1", MinMaxMessageType = "SetMinLOS" });


            }

            // Joins consecutive messages that have identical statuses and stays; the rules are
            // described at CombineMessages.
            availRequest.RuleMessages.RuleMessage = CombineMessages(availRequest.RuleMessages.RuleMessage);

            // The reply is parsed and discarded without an Errors check. A rejected update
            // therefore surfaces only if the parse itself throws.
            using (var client = GetClient(smartHotelHotelCode, smartHotelAgentSine, password, baseUrl, "OTA_HotelAvailNotifRQ.aspx", apiKey, availRequest))
            {
                var result = client.UploadString(baseUrl, Helper.XmlSerializeToString(availRequest));
                Helper.XmlDeserializeFromString<OTA_HotelBookingRuleNotifRS>(result);
            }
        }

        /// <summary>
        /// Sorts the list in place by Start. An entry is joined onto the previously kept one when
        /// both have the same Id and Availability and the new entry starts the day after the kept
        /// one ends. Joining extends the kept object's End, so the caller's objects are modified.
        /// Example: Id 5 with 3 rooms on days 1–3 and again on days 4–6 becomes one entry for days
        /// 1–6. Only the last kept entry is compared, so an entry for another room sorted in
        /// between stops a join.
        /// </summary>
        private List<AllotmentBase> CombineAllotment(List<AllotmentBase> dirtyList)
        {

            List<AllotmentBase> returnList = new List<AllotmentBase>();
            dirtyList.Sort((a, b) =>
            {
                return a.Start.CompareTo(b.Start);
            });
            AllotmentBase lastAedded = null;
            foreach (var Availability in dirtyList)
            {
                // For the first entry lastAedded is null, so this comparison is false for a
                // non-null Availability and the entry is simply added.
                if (lastAedded?.Availability == Availability.Availability)
                {
                    if (lastAedded.End.AddDays(1) == Availability.Start && Availability.Id == lastAedded.Id)
                    {
                        lastAedded.End = Availability.End;
                    }
                    else
                    {
                        lastAedded = Availability;
                        returnList.Add(lastAedded);
                    }
                }
                else
                {
                    lastAedded = Availability;
                    returnList.Add(lastAedded);
                }
            }
            return returnList;
        }

        /// <summary>
        /// Sends room counts per date range with the availability-notification message, for the
        /// path without an API key. GetClient receives an empty key, so the page name is appended
        /// to baseUrl, and hotelCode with the password becomes the HTTP credential when agentSine
        /// is blank.
        /// </summary>
        public void SetAvailability(string hotelCode, string agentSine, string password, List<Garrofen.Shared.AllotmentBase> availabilityp, string baseUrl)
        {
            var availRequest = new OTA_HotelAvailNotifRQ();


            var availability = CombineAllotment(availabilityp);
            // Sorts again by Start. The extend-by-End lookup below depends on this order.
            availability.Sort((a, b) =>
            {
                return a.Start.CompareTo(b.Start);
            });



            List<Allotment> combinedAvailability = new List<Allotment>();
            // The foreach casts each AllotmentBase to Allotment, so an element of any other
            // subtype throws InvalidCastException.
            foreach (Allotment allotment in availability)
            {
                // Skips exact duplicates, meaning the same Availability, Start, End and Id as an
                // entry already handled.
                if (!combinedAvailability.Any(m => m.Availability == allotment.Availability
                && m.End == allotment.End
                && m.Start == allotment.Start
                && m.Id == allotment.Id))
                {
                    combinedAvailability.Add(allotment);
                    availRequest.AvailStatusMessages.HotelCode = hotelCode;
                    // Looks for a message for the same room and booking limit whose End string
                    // equals this entry's Start, and if found only moves its End forward. Example:
                    // a message for days 1–3 and an entry for days 3–5 with the same count become
                    // one message for days 1–5. Ranges that only touch, such as End 3 and Start 4,
                    // were already joined by CombineAllotment.
                    var restriction = availRequest.AvailStatusMessages.AvailStatusMessage.Find(m => m.StatusApplicationControl.End == allotment.Start.ToString("yyyy-MM-dd") && m.StatusApplicationControl.InvTypeCode == allotment.Id && m.BookingLimit == allotment.Availability);
                    if (restriction == null)
                    {
                        var availMessage = new AvailStatusMessage();
                        availMessage.StatusApplicationControl = new StatusApplicationControl();
                        availMessage.StatusApplicationControl.Start = allotment.Start.ToString("yyyy-MM-dd");
                        availMessage.StatusApplicationControl.End = allotment.End.ToString("yyyy-MM-dd");
                        availMessage.StatusApplicationControl.InvTypeCode = allotment.Id;
                        availMessage.BookingLimit = allotment.Availability;
                        // LocatorID numbers new messages 1, 2, 3 and so on in creation order.
                        // Extended messages keep their number.
                        availMessage.LocatorID = (availRequest.AvailStatusMessages.AvailStatusMessage.Count + 1).ToString();
                        availRequest.AvailStatusMessages.AvailStatusMessage.Add(availMessage);

                    }
                    else
                    {
                        restriction.StatusApplicationControl.End = allotment.End.ToString("yyyy-MM-dd");
                    }
                }

            }




            using (var client = GetClient(hotelCode, agentSine, password, baseUrl, "OTA_HotelAvailNotifRQ.aspx", string.Empty, availRequest))
            {
                var result = client.UploadString(baseUrl, Helper.XmlSerializeToString(availRequest));
                var response = Helper.XmlDeserializeFromString<OTA_HotelAvailNotifRS>(result);
                // An Errors element in the reply becomes an InvalidOperationException containing
                // the raw reply.
                if (response.Errors != null)
                {
                    throw new InvalidOperationException($"SmartHOTEL Error: {result}");
                }
            }
        }

        /// <summary>
        /// API-key variant. It uses the same merging as the overload above, but sends inventory
        /// counts (InvCount with CountType "1") and sets the virtual-property extension. It passes
        /// an empty page name: with a key baseUrl is used unchanged, and with a blank key baseUrl
        /// only gains a trailing slash.
        /// </summary>
        public void SetAvailability(string hotelCode, string agentSine, string password, List<Garrofen.Shared.AllotmentBase> availabilityp, string baseUrl, string apiKey)
        {
            var availRequest = new OTA_HotelInvCountNotifRQ();


            var availability = CombineAllotment(availabilityp);
            availability.Sort((a, b) =>
            {
                return a.Start.CompareTo(b.Start);
            });
            availRequest.TPA_Extensions = new TPA_Extensions();
            availRequest.TPA_Extensions.UpdateRnAForVirtualProperties = "true";


            List<Allotment> combinedAvailability = new List<Allotment>();
            foreach (Allotment allotment in availability)
            {
                if (!combinedAvailability.Any(m => m.Availability == allotment.Availability

                && m.End == allotment.End
                && m.Start == allotment.Start
                && m.Id == allotment.Id))
                {
                    combinedAvailability.Add(allotment);
                    availRequest.Inventories.HotelCode = hotelCode;
                    // Extends an existing inventory entry for the same room and count whose End
                    // equals this entry's Start, as the other overload does.
                    var restriction = availRequest.Inventories.Inventory.Find(m => m.StatusApplicationControl.End == allotment.Start.ToString("yyyy-MM-dd") && m.StatusApplicationControl.InvTypeCode == allotment.Id && m.InvCounts.InvCount.Count == allotment.Availability);
                    if (restriction == null)
                    {
                        var availMessage = new Inventory();
                        availMessage.StatusApplicationControl = new StatusApplicationControl();
                        availMessage.StatusApplicationControl.Start = allotment.Start.ToString("yyyy-MM-dd");
                        availMessage.StatusApplicationControl.End = allotment.End.ToString("yyyy-MM-dd");
                        availMessage.StatusApplicationControl.InvTypeCode = allotment.Id;
                        availMessage.InvCounts.InvCount.Count = allotment.Availability;
                        availMessage.InvCounts.InvCount.CountType = "1";
                        availRequest.Inventories.Inventory.Add(availMessage);

                    }
                    else
                    {
                        restriction.StatusApplicationControl.End = allotment.End.ToString("yyyy-MM-dd");
                    }
                }

            }



            using (var client = GetClient(hotelCode, agentSine, password, baseUrl, string.Empty, apiKey, availRequest))
            {
                var result = client.UploadString(baseUrl, Helper.XmlSerializeToString(availRequest));
                // Any failure while parsing, and the Errors exception itself, lands in the bare
                // catch. The catch rethrows one InvalidOperationException with the raw reply and
                // does not attach the original exception.
                try
                {
                    var response = Helper.XmlDeserializeFromString<OTA_HotelInvCountNotifRS>(result);
                    if (response.Errors != null)
                    {
                        throw new InvalidOperationException($"SmartHOTEL Error: {result}");
                    }
                }
                catch
                {
                    throw new InvalidOperationException($"SmartHOTEL Error: {result}");
                }
            }
        }

        /// <summary>
        /// Expands every range into one message per day. Each message is flagged with only that
        /// day's weekday and carries that day's Master, Arrival and Departure statuses and its
        /// length-of-stay rules. CombineMessages then joins runs of consecutive days with identical
        /// rules. Example: Monday to Wednesday with the same rules become one message from Monday
        /// to Wednesday with Mon, Tue and Weds set. The caller's list is sorted in place by Start.
        /// </summary>
        public void SetRestrictionsNew(string smartHotelHotelCode, string smartHotelAgentSine, string password, List<RestrictionBase> restrities, string baseUrl, string apiKey)
        {
            var availRequest = new OTA_HotelBookingRuleNotifRQ();
            restrities.Sort((a, b) =>
            {
                return a.Start.CompareTo(b.Start);
            });
            availRequest.TPA_Extensions = new TPA_Extensions();
            availRequest.TPA_Extensions.UpdateRnAForVirtualProperties = "true";
            RuleMessages ruleMessages = new RuleMessages();
            foreach (var x in restrities)
            {
                var start = x.Start;
                var end = x.End;
                // The loop is inclusive: a range with Start equal to End gives one message, and
                // End before Start gives none.
                for (var date = start; date <= end; date = date.AddDays(1))
                {
                    RuleMessage ruleMessage = new RuleMessage
                    {
                        StatusApplicationControl = new StatusApplicationControl
                        {
                            Start = date.ToString("yyyy-MM-dd"),
                            End = date.ToString("yyyy-MM-dd"),
                            InvTypeCode = x.RoomId,
                            RatePlanCode = x.RatePlanCode,
                            RateTier = "1",
                            Mon = date.DayOfWeek == DayOfWeek.Monday ? "true" : null,
                            Tue = date.DayOfWeek == DayOfWeek.Tuesday ? "true" : null,
                            Weds = date.DayOfWeek == DayOfWeek.Wednesday ? "true" : null,
                            Thur = date.DayOfWeek == DayOfWeek.Thursday ? "true" : null,
                            Fri = date.DayOfWeek == DayOfWeek.Friday ? "true" : null,
                            Sat = date.DayOfWeek == DayOfWeek.Saturday ? "true" : null,
                            Sun = date.DayOfWeek == DayOfWeek.Sunday ? "true" : null,
                        }
                    };

                    // Statuses always come in the order Master, Arrival, Departure, and
                    // FindExisting compares them by index.
                    ruleMessage.BookingRules.BookingRule.RestrictionStatus = GetRestrictionStatuses(x, date);
                    // The list is empty when ActiveDays is 0 or this weekday is not active;
                    // otherwise it holds a min and a max entry.
                    ruleMessage.BookingRules.BookingRule.LengthsOfStay.LengthOfStay = GetLengthOfStays(x, date);

                    ruleMessages.RuleMessage.Add(ruleMessage);

                }
            }
            // Merging happens before the RuleMessages object built here replaces the request's own
            // RuleMessages. HotelCode is set only after that replacement.
            ruleMessages.RuleMessage = CombineMessages(ruleMessages.RuleMessage);
            availRequest.RuleMessages = ruleMessages;


            availRequest.RuleMessages.HotelCode = smartHotelHotelCode;

            // The reply is parsed and discarded without an Errors check, as in SetRestrictions.
            using (var client = GetClient(smartHotelHotelCode, smartHotelAgentSine, password, baseUrl, "OTA_HotelAvailNotifRQ.aspx", apiKey, availRequest))
            {
                var result = client.UploadString(baseUrl, Helper.XmlSerializeToString(availRequest));
                Helper.XmlDeserializeFromString<OTA_HotelBookingRuleNotifRS>(result);
            }
        }

        /// <summary>
        /// Walks the messages in order and folds each one into the first kept message that ends the
        /// day before it starts and has the same restriction statuses and lengths of stay. If there
        /// is no such message, it is kept as new. Folding sets the kept End to the new End and
        /// fills any weekday flag that is still null. The input must be in date order for runs to
        /// join, because a message can only extend one that came earlier.
        /// </summary>
        private List<RuleMessage> CombineMessages(List<RuleMessage> listToCombine)
        {
            List<RuleMessage> newMessages = new List<RuleMessage>();
            foreach (var message in listToCombine)
            {
                var findResult = FindExisting(newMessages, message);
                if (findResult != null)
                {
                    // Example: a kept message for day 1 with Mon set and a day-2 message with Tue
                    // set become one message for days 1–2 with Mon and Tue set. InvTypeCode and
                    // RatePlanCode of the folded message are neither compared nor copied.
                    findResult.StatusApplicationControl.End = message.StatusApplicationControl.End;
                    findResult.StatusApplicationControl.Mon = findResult.StatusApplicationControl.Mon == null ? message.StatusApplicationControl.Mon : findResult.StatusApplicationControl.Mon;
                    findResult.StatusApplicationControl.Tue = findResult.StatusApplicationControl.Tue == null ? message.StatusApplicationControl.Tue : findResult.StatusApplicationControl.Tue;
                    findResult.StatusApplicationControl.Weds = findResult.StatusApplicationControl.Weds == null ? message.StatusApplicationControl.Weds : findResult.StatusApplicationControl.Weds;
                    findResult.StatusApplicationControl.Thur = findResult.StatusApplicationControl.Thur == null ? message.StatusApplicationControl.Thur : findResult.StatusApplicationControl.Thur;
                    findResult.StatusApplicationControl.Fri = findResult.StatusApplicationControl.Fri == null ? message.StatusApplicationControl.Fri : findResult.StatusApplicationControl.Fri;
                    findResult.StatusApplicationControl.Sat = findResult.StatusApplicationControl.Sat == null ? message.StatusApplicationControl.Sat : findResult.StatusApplicationControl.Sat;
                    findResult.StatusApplicationControl.Sun = findResult.StatusApplicationControl.Sun == null ? message.StatusApplicationControl.Sun : findResult.StatusApplicationControl.Sun;

                }
                else
                {
                    newMessages.Add(message);
                }
            }

            return newMessages;


        }

        /// <summary>
        /// Returns the first message in existingList that ends exactly one day before itemToFind
        /// starts and whose RestrictionStatus and LengthOfStay lists match item by item, otherwise
        /// null. Restriction and Status are compared for statuses; MinMaxMessageType and Time for
        /// stays. Dates are parsed with the exact pattern yyyy-MM-dd under the invariant culture,
        /// so any other format throws FormatException.
        /// </summary>
        private RuleMessage FindExisting(List<RuleMessage> existingList, RuleMessage itemToFind)
        {
            foreach (var item in existingList)
            {
                var sameDays = true;
                if (DateTime.ParseExact(item.StatusApplicationControl.End, "yyyy-MM-dd", CultureInfo.InvariantCulture).AddDays(1) == DateTime.ParseExact(itemToFind.StatusApplicationControl.Start, "yyyy-MM-dd", CultureInfo.InvariantCulture)
                    && item.BookingRules.BookingRule.RestrictionStatus.Count() == itemToFind.BookingRules.BookingRule.RestrictionStatus.Count()
                    && item.BookingRules.BookingRule.LengthsOfStay.LengthOfStay.Count() == itemToFind.BookingRules.BookingRule.LengthsOfStay.LengthOfStay.Count()
                    )
                {
                    // The lists are compared position by position, so the same statuses in a
                    // different order count as different.
                    for (int i = 0; i < item.BookingRules.BookingRule.RestrictionStatus.Count(); i++)
                    {
                        if (itemToFind.BookingRules.BookingRule.RestrictionStatus[i].Restriction != item.BookingRules.BookingRule.RestrictionStatus[i].Restriction ||
                        itemToFind.BookingRules.BookingRule.RestrictionStatus[i].Status != item.BookingRules.BookingRule.RestrictionStatus[i].Status)
                        {
                            sameDays = false;
                        }
                    }
                    for (int i = 0; i < item.BookingRules.BookingRule.LengthsOfStay.LengthOfStay.Count(); i++)
                    {
                        if (itemToFind.BookingRules.BookingRule.LengthsOfStay.LengthOfStay[i].MinMaxMessageType != item.BookingRules.BookingRule.LengthsOfStay.LengthOfStay[i].MinMaxMessageType ||
                        itemToFind.BookingRules.BookingRule.LengthsOfStay.LengthOfStay[i].Time != item.BookingRules.BookingRule.LengthsOfStay.LengthOfStay[i].Time)
                        {
                            sameDays = false;
                        }
                    }
                }
                else
                {
                    sameDays = false;
                }


                // The first match wins, and later candidates are not checked.
                if (sameDays) return item;
            }

            return null;
        }

        /// <summary>
        /// Builds the three statuses for one date. Master is closed when the range is Closed.
        /// Arrival is closed when the date's weekday flag is missing from ArrivalDays, and
        /// Departure when it is missing from DepartureDays. Example: a Saturday with ArrivalDays
        /// lacking Zaterdag, DepartureDays having it and Closed false gives Open Master, Close
        /// Arrival, Open Departure.
        /// </summary>
        private List<RestrictionStatus> GetRestrictionStatuses(RestrictionBase restriction, DateTime start)
        {
            List<RestrictionStatus> restrictionStatuses = new List<RestrictionStatus>();

            if (restriction.Closed)
            {
                restrictionStatuses.Add(new RestrictionStatus { Status = "Close", Restriction = "Master" });
            }
            else
            {
                restrictionStatuses.Add(new RestrictionStatus { Status = "Open", Restriction = "Master" });
            }


            // && binds tighter than ||, so each line tests one weekday against its flag, and only
            // the line for the date's own weekday can be true.
            if (start.DayOfWeek == DayOfWeek.Monday && (restriction.ArrivalDays & (int)AankomstDagen.Maandag) != (int)AankomstDagen.Maandag
                || start.DayOfWeek == DayOfWeek.Tuesday && (restriction.ArrivalDays & (int)AankomstDagen.Dinsdag) != (int)AankomstDagen.Dinsdag
                || start.DayOfWeek == DayOfWeek.Wednesday && (restriction.ArrivalDays & (int)AankomstDagen.Woensdag) != (int)AankomstDagen.Woensdag
                || start.DayOfWeek == DayOfWeek.Thursday && (restriction.ArrivalDays & (int)AankomstDagen.Donderdag) != (int)AankomstDagen.Donderdag
                || start.DayOfWeek == DayOfWeek.Friday && (restriction.ArrivalDays & (int)AankomstDagen.Vrijdag) != (int)AankomstDagen.Vrijdag
                || start.DayOfWeek == DayOfWeek.Saturday && (restriction.ArrivalDays & (int)AankomstDagen.Zaterdag) != (int)AankomstDagen.Zaterdag
                || start.DayOfWeek == DayOfWeek.Sunday && (restriction.ArrivalDays & (int)AankomstDagen.Zondag) != (int)AankomstDagen.Zondag)
            {
                restrictionStatuses.Add(new RestrictionStatus { Status = "Close", Restriction = "Arrival" });
            }
            else
            {
                restrictionStatuses.Add(new RestrictionStatus { Status = "Open", Restriction = "Arrival" });
            }

            if (start.DayOfWeek == DayOfWeek.Monday && (restriction.DepartureDays & (int)AankomstDagen.Maandag) != (int)AankomstDagen.Maandag
                || start.DayOfWeek == DayOfWeek.Tuesday && (restriction.DepartureDays & (int)AankomstDagen.Dinsdag) != (int)AankomstDagen.Dinsdag
                || start.DayOfWeek == DayOfWeek.Wednesday && (restriction.DepartureDays & (int)AankomstDagen.Woensdag) != (int)AankomstDagen.Woensdag
                || start.DayOfWeek == DayOfWeek.Thursday && (restriction.DepartureDays & (int)AankomstDagen.Donderdag) != (int)AankomstDagen.Donderdag
                || start.DayOfWeek == DayOfWeek.Friday && (restriction.DepartureDays & (int)AankomstDagen.Vrijdag) != (int)AankomstDagen.Vrijdag
                || start.DayOfWeek == DayOfWeek.Saturday && (restriction.DepartureDays & (int)AankomstDagen.Zaterdag) != (int)AankomstDagen.Zaterdag
                || start.DayOfWeek == DayOfWeek.Sunday && (restriction.DepartureDays & (int)AankomstDagen.Zondag) != (int)AankomstDagen.Zondag)
            {
                restrictionStatuses.Add(new RestrictionStatus { Status = "Close", Restriction = "Departure" });
            }
            else
            {
                restrictionStatuses.Add(new RestrictionStatus { Status = "Open", Restriction = "Departure" });
            }



            return restrictionStatuses;
        }
        /// <summary>
        /// Picks the min and max stay pair for the date's weekday, Ma for Monday through Zo for
        /// Sunday, and delegates to GetLengthOfStayForDay. With ActiveDays 0 the list stays empty.
        /// </summary>
        private List<LengthOfStay> GetLengthOfStays(RestrictionBase restriction, DateTime start)
        {
            List<LengthOfStay> lengthOfStays = new List<LengthOfStay>();
            if (restriction.ActiveDays != 0)
            {
                if (start.DayOfWeek == DayOfWeek.Monday)
                {
                    var extraLengthOfStay = GetLengthOfStayForDay(restriction.ActiveDays, AankomstDagen.Maandag, restriction.MinLenghtOfStayMa, restriction.MaxLenghtOfStayMa);
                    lengthOfStays.AddRange(extraLengthOfStay);
                }
                if (start.DayOfWeek == DayOfWeek.Tuesday)
                {
                    var extraLengthOfStay = GetLengthOfStayForDay(restriction.ActiveDays, AankomstDagen.Dinsdag, restriction.MinLenghtOfStayDi, restriction.MaxLenghtOfStayDi);
                    lengthOfStays.AddRange(extraLengthOfStay);
                }
                if (start.DayOfWeek == DayOfWeek.Wednesday)
                {
                    var extraLengthOfStay = GetLengthOfStayForDay(restriction.ActiveDays, AankomstDagen.Woensdag, restriction.MinLenghtOfStayWo, restriction.MaxLenghtOfStayWo);
                    lengthOfStays.AddRange(extraLengthOfStay);
                }
                if (start.DayOfWeek == DayOfWeek.Thursday)
                {
                    var extraLengthOfStay = GetLengthOfStayForDay(restriction.ActiveDays, AankomstDagen.Donderdag, restriction.MinLenghtOfStayDo, restriction.MaxLenghtOfStayDo);
                    lengthOfStays.AddRange(extraLengthOfStay);
                }
                if (start.DayOfWeek == DayOfWeek.Friday)
                {
                    var extraLengthOfStay = GetLengthOfStayForDay(restriction.ActiveDays, AankomstDagen.Vrijdag, restriction.MinLenghtOfStayVr, restriction.MaxLenghtOfStayVr);
                    lengthOfStays.AddRange(extraLengthOfStay);
                }
                if (start.DayOfWeek == DayOfWeek.Saturday)
                {
                    var extraLengthOfStay = GetLengthOfStayForDay(restriction.ActiveDays, AankomstDagen.Zaterdag, restriction.MinLenghtOfStayZa, restriction.MaxLenghtOfStayZa);
                    lengthOfStays.AddRange(extraLengthOfStay);
                }
                if (start.DayOfWeek == DayOfWeek.Sunday)
                {
                    var extraLengthOfStay = GetLengthOfStayForDay(restriction.ActiveDays, AankomstDagen.Zondag, restriction.MinLenghtOfStayZo, restriction.MaxLenghtOfStayZo);
                    lengthOfStays.AddRange(extraLengthOfStay);
                }
            }

            return lengthOfStays;
        }


        /// <summary>
        /// Adds a SetMinLOS and then a SetMaxLOS entry, but only when day's flag is set in
        /// restrictionActiveDays. A missing or non-positive minimum becomes "1", and a missing or
        /// non-positive maximum becomes "0", because a null int? compares false against 0. Example:
        /// min null and max 14 give SetMinLOS "1" and SetMaxLOS "14".
        /// </summary>
        private List<LengthOfStay> GetLengthOfStayForDay(int restrictionActiveDays, AankomstDagen day, int? minLengthOfStay, int? maxLengthOfStay)
        {
            List<LengthOfStay> lengthOfStays = new List<LengthOfStay>();
            if ((restrictionActiveDays & (int)day) == (int)day)
            {
                if (minLengthOfStay > 0)
                {
                    lengthOfStays.Add(new LengthOfStay { MinMaxMessageType = "SetMinLOS", Time = minLengthOfStay.ToString() });
                }
                else
                {
                    lengthOfStays.Add(new LengthOfStay { MinMaxMessageType = "SetMinLOS", Time = "1" });
                }

                if (maxLengthOfStay > 0)
                {
                    lengthOfStays.Add(new LengthOfStay { MinMaxMessageType = "SetMaxLOS", Time = maxLengthOfStay.ToString() });
                }
                else
                {
                    lengthOfStays.Add(new LengthOfStay { MinMaxMessageType = "SetMaxLOS", Time = "0" });
                }
            }

            return lengthOfStays;
        }
    }
}
