/*
 * Builds OTA XML requests for a remote hotel booking endpoint, posts them over HTTP and reacts to
 * the text of the replies. Each method that posts fills a POS RequestorID block with the caller's
 * id and password (type "1"), serializes the request with XmlConverter and sends it through
 * MyWebClient.UploadStringWithRetry, which retries on exceptions. Most of them treat any reply
 * containing "Error" as a failure. Rate, availability and restriction updates are first expanded
 * into one status message per period or per night. CombineMessages and FindExisting then merge
 * neighbouring messages with equal content into longer periods. SetAvailability calls GetRoomList
 * first, and the restriction builders write their result into the request passed in instead of
 * returning it.
 */
using Garrofen.Shared;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Threading;

namespace CubilisClasses
{
    public class CubilisHelperController
    {
        /// <summary>
        /// The four endpoint addresses are read once, when the class is first used, from the
        /// application's appSettings. A missing key falls back to the built-in default, so a
        /// changed config value takes effect only when the process restarts.
        /// </summary>
        private static string accommodationsUrl = System.Configuration.ConfigurationManager.AppSettings["Cubilis.AccommodationsUrl"] ?? "https://cubilis.eu/plugins/pms_ota/accommodations.aspx";
        private static string availabilityUrl = System.Configuration.ConfigurationManager.AppSettings["Cubilis.AvailabilityUrl"] ?? "https://cubilis.eu/plugins/pms_ota/set_availability.aspx";
        private static string reservationsUrl = System.Configuration.ConfigurationManager.AppSettings["Cubilis.ReservationsUrl"] ?? "https://cubilis.eu/plugins/pms_ota/reservations.aspx";
        private static string confirmationUrl = System.Configuration.ConfigurationManager.AppSettings["Cubilis.ConfirmationUrl"] ?? "https://cubilis.eu/plugins/pms_ota/confirmreservations.aspx";

        /// <summary>
        /// WebClient subclass that sets the allowed TLS protocols, lengthens the request timeout
        /// and adds a retrying POST helper; every remote call in this class creates a new instance.
        /// </summary>
        public class MyWebClient : WebClient
        {
            public MyWebClient() : base()
            {
                // ServicePointManager.SecurityProtocol is process-wide, so constructing any
                // instance resets the allowed protocols (TLS 1.0, 1.1 and 1.2) for every later
                // connection in the process, not just for this client.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls | SecurityProtocolType.Tls11 | SecurityProtocolType.Tls12;
            }

            /// <summary>
            /// WebClient calls this for each request it issues. The base request is kept and only
            /// its Timeout is raised to 30 * 60 * 1000 = 1,800,000 ms, i.e. 30 minutes, instead of
            /// the default 100 seconds.
            /// </summary>
            protected override WebRequest GetWebRequest(Uri address)
            {
                var result = base.GetWebRequest(address);
                result.Timeout = 30 * 60 * 1000;
                return result;
            }

            /// <summary>
            /// Posts data to address and retries on any exception. Trace: failure 1 sleeps 1 s,
            /// failure 2 sleeps 2 s, failure 3 sleeps 3 s, and failure 4 sleeps 4 s and then
            /// rethrows. That gives at most four attempts and about 10 s of waiting. A reply that
            /// arrives is returned as is, even if its text reports an error; callers inspect it
            /// themselves.
            /// </summary>
            public string UploadStringWithRetry(string address, string data)
            {
                int tries = 0;
                while (true)
                {
                    try
                    {
                        // UploadString issues a POST by default and returns the response body as a
                        // string.
                        return this.UploadString(address, data);
                    }
                    catch
                    {
                        tries++;

                        // The delay grows linearly with the failure count. The sleep runs before
                        // the limit check, so the fourth failure also waits 4 s before rethrowing.
                        Thread.Sleep(tries * 1000);
                        if (tries > 3)
                        {
                            // throw; rethrows the caught exception with its original stack trace,
                            // so callers see the last transport error itself rather than a
                            // wrapper.
                            throw;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Reports a set of reservation ids back to the confirmation endpoint in one
        /// OTA_NotifReportRQ. All ids go into a single HotelReservation's ResGlobalInfo, and the
        /// credentials sit in that reservation's POS block rather than at request level. An empty
        /// list still sends a request, with an empty id array. A reply containing "Error" raises an
        /// exception.
        /// </summary>
        public static void NotifyCubilisReceived(string id, string password, List<string> reservationIds)
        {
            OTA_NotifReportRQ request = new OTA_NotifReportRQ();
            request.NotifDetails = new OTA_NotifReportRQNotifDetails();
            var details = request.NotifDetails;
            details.HotelNotifReport = new OTA_NotifReportRQNotifDetailsHotelNotifReport();
            details.HotelNotifReport.HotelReservations = new OTA_NotifReportRQNotifDetailsHotelNotifReportHotelReservations();
            details.HotelNotifReport.HotelReservations.HotelReservation = new OTA_NotifReportRQNotifDetailsHotelNotifReportHotelReservationsHotelReservation();
            details.HotelNotifReport.HotelReservations.HotelReservation.ResGlobalInfo = new OTA_NotifReportRQNotifDetailsHotelNotifReportHotelReservationsHotelReservationResGlobalInfo();
            // One HotelReservationID per input string, in input order; a duplicate id in
            // reservationIds is sent twice.
            var idsList = new List<OTA_NotifReportRQNotifDetailsHotelNotifReportHotelReservationsHotelReservationResGlobalInfoHotelReservationID>();
            foreach (string item in reservationIds)
            {
                OTA_NotifReportRQNotifDetailsHotelNotifReportHotelReservationsHotelReservationResGlobalInfoHotelReservationID rID = new OTA_NotifReportRQNotifDetailsHotelNotifReportHotelReservationsHotelReservationResGlobalInfoHotelReservationID();
                // ToString on a string returns that same string, so the id is passed through
                // unchanged.
                rID.ResID_Value = item.ToString();
                idsList.Add(rID);
            }
            // List to array because the serialized type exposes the ids as an array.
            details.HotelNotifReport.HotelReservations.HotelReservation.ResGlobalInfo.HotelReservationIDs = idsList.ToArray();
            details.HotelNotifReport.HotelReservations.HotelReservation.POS = new OTA_NotifReportRQPOS();
            details.HotelNotifReport.HotelReservations.HotelReservation.POS.Source = new OTA_NotifReportRQPOSSource();
            details.HotelNotifReport.HotelReservations.HotelReservation.POS.Source.RequestorID = new OTA_NotifReportRQPOSSourceRequestorID();
            details.HotelNotifReport.HotelReservations.HotelReservation.POS.Source.RequestorID.Type = "1";
            details.HotelNotifReport.HotelReservations.HotelReservation.POS.Source.RequestorID.ID = id;
            details.HotelNotifReport.HotelReservations.HotelReservation.POS.Source.RequestorID.MessagePassword = password;

            MyWebClient conn = new MyWebClient();
            // Transport failures are retried inside UploadStringWithRetry. An error reply,
            // however, is not resent: it goes straight to the exception below.
            string sendString = XmlConverter<OTA_NotifReportRQ>.ToXML(request);
            string receiveString = conn.UploadStringWithRetry(confirmationUrl, sendString);
            // Contains is an ordinal, case-sensitive substring test. Any reply that includes
            // "Error" anywhere counts as a failure, while "error" in lower case does not.
            if (receiveString.Contains("Error"))
            {
                // The password is masked before the request XML is put into the exception message.
                // The IsNullOrEmpty guard is needed because string.Replace throws
                // ArgumentException for an empty old value. Every occurrence of the password text
                // in the XML is replaced, wherever it appears.
                string loggedRequest = string.IsNullOrEmpty(password) ? sendString : sendString.Replace(password, "***");
                // The Dutch message carries the reply first and the masked request second, each
                // preceded by its label on its own line.
                throw new Exception(string.Format("Fout opgetreden bij het bijwerken van Cubilis{0}Response:{0}{1}{0}Request:{0}{2}", Environment.NewLine, receiveString, loggedRequest));
            }
        }

        /// <summary>
        /// Linear scan used by SetAvailability so the same rate-plan copy is not queued twice. Two
        /// messages count as equal when Start, End, InvCode, RatePlanID and BookingLimit all
        /// compare equal with ==.
        /// </summary>
        private static bool IsAlreadyAdded(List<OTA_HotelAvailNotifRQAvailStatusMessage> messages, OTA_HotelAvailNotifRQAvailStatusMessage message)
        {
            foreach (var item in messages)
            {
                if (item.StatusApplicationControl.Start == message.StatusApplicationControl.Start && item.StatusApplicationControl.End == message.StatusApplicationControl.End && item.StatusApplicationControl.InvCode == message.StatusApplicationControl.InvCode && item.StatusApplicationControl.RatePlanID == message.StatusApplicationControl.RatePlanID && item.BookingLimit == message.BookingLimit)
                {
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Sends room rates, or restrictions when items is given, as one OTA_HotelAvailNotifRQ.
        /// Rates are sorted by Start and turned into one message per rate with a non-blank amount,
        /// then merged by CombineMessages. When items is not null, AddRestrictionsNew fills the
        /// request's messages; otherwise the merged rate messages are used. Nothing is sent when
        /// the resulting message array is empty.
        /// </summary>
        public static void SetRatesAndRestrictions(string id, string password, List<RateBase> rates, List<RestrictionBase> items)
        {
            //periodes samenvoegen
            OTA_HotelAvailNotifRQ request = new OTA_HotelAvailNotifRQ();
            List<OTA_HotelAvailNotifRQAvailStatusMessage> availList = new List<OTA_HotelAvailNotifRQAvailStatusMessage>();
            // Sorts the caller's list in place. CombineMessages only extends a message it has
            // already kept, so a period must come after the one it continues to be merged into it.
            rates.Sort(delegate (RateBase a, RateBase b)
            {
                return a.Start.CompareTo(b.Start);
            });

            foreach (RateBase item in rates)
            {
                // A rate whose amount is null, empty or whitespace produces no message.
                if (!string.IsNullOrWhiteSpace(item.AmmountAfterTaxMultipliedBy100))
                {
                    OTA_HotelAvailNotifRQAvailStatusMessage available = null;
                    available = new OTA_HotelAvailNotifRQAvailStatusMessage();
                    available.StatusApplicationControl = new OTA_HotelAvailNotifRQAvailStatusMessageStatusApplicationControl();
                    available.StatusApplicationControl.Start = item.Start;
                    available.StatusApplicationControl.End = item.End;
                    available.StatusApplicationControl.InvCode = item.RoomId;
                    // Rate plan code "1" is sent as RatePlanID "0", and every other code is passed
                    // through. SetAvailability skips plan "0" when copying availability to rate
                    // plans.
                    if (item.RatePlanCode != "1")
                    {
                        available.StatusApplicationControl.RatePlanID = item.RatePlanCode;
                    }
                    else
                    {
                        available.StatusApplicationControl.RatePlanID = "0";
                    }
                    // The amount arrives as an integer string in hundredths, and a decimal point
                    // is inserted before its last two characters. For example, "12345" becomes
                    // "123.45" and "500" becomes "5.00".
                    var rate = new OTA_HotelAvailNotifRQAvailStatusMessageBestAvailableRate()
                    {
                        Amount = item.AmmountAfterTaxMultipliedBy100.Insert(item.AmmountAfterTaxMultipliedBy100.Length - 2, ".")
                    };
                    // Each message carries exactly one BestAvailableRate. FindExisting compares
                    // rates index by index, and this single-element shape is what it compares.
                    List<OTA_HotelAvailNotifRQAvailStatusMessageBestAvailableRate> ratelist = new List<OTA_HotelAvailNotifRQAvailStatusMessageBestAvailableRate>();
                    ratelist.Add(rate);
                    available.BestAvailableRates = ratelist.ToArray();
                    availList.Add(available);
                }
            }
            // Neighbouring periods with equal Amount and RatePlanCode are merged. For example, a
            // message for D1 to D2 and one for D2 to D3, both at "80.00", become one message from
            // D1 to D3.
            availList = CombineMessages(availList);

            // With items present, AddRestrictionsNew writes the restriction messages into
            // request.AvailStatusMessages and the merged rate list is not attached. Without items,
            // only the rate messages are sent.
            if (items != null)
            {
                AddRestrictionsNew(items, request);
                request.AvailStatusMessages = request.AvailStatusMessages;
            }
            else
            {
                request.AvailStatusMessages = availList.ToArray();
            }

            // Any() returns without a network round trip when there is nothing to send, e.g. every
            // rate had a blank amount and items was null, or items was an empty list.
            if (!request.AvailStatusMessages.Any())
                return;
            // Credentials travel in the POS RequestorID with type "1"; the message Version "2.0"
            // is set on the request itself.
            request.POS = new OTA_HotelAvailNotifRQPOS();
            request.POS.Source = new OTA_HotelAvailNotifRQPOSSource();
            request.POS.Source.RequestorID = new OTA_HotelAvailNotifRQPOSSourceRequestorID();
            request.POS.Source.RequestorID.Type = "1";
            request.POS.Source.RequestorID.ID = id;
            request.POS.Source.RequestorID.MessagePassword = password;
            request.Version = "2.0";
            // A new client per call; its constructor also resets the process-wide TLS setting.
            MyWebClient conn = new MyWebClient();
            string sendString = XmlConverter<OTA_HotelAvailNotifRQ>.ToXML(request);
            // The outer loop retries when the reply text contains "Error". tries goes 0, 1, 2, 3
            // across failed replies, so the fourth error reply throws. Each attempt resends the
            // same XML at once, with no pause between error replies. Each call to
            // UploadStringWithRetry may itself make up to four attempts on transport exceptions.
            int tries = 0;
            while (true)
            {
                var receiveString = conn.UploadStringWithRetry(availabilityUrl, sendString);
                // Success is only the absence of "Error" in the reply text; the reply is not
                // otherwise parsed.
                if (!receiveString.Contains("Error"))
                {
                    break;
                }
                if (tries == 3)
                {
                    // Only the reply text goes into this message; the request XML with its
                    // password does not.
                    throw new Exception(string.Format("Fout opgetreden bij het bijwerken van Cubilis: {0}", receiveString));
                }
                tries++;
            }
        }

        /// <summary>
        /// Pushes room availability (booking limits) per period. Allotments are sorted, exact
        /// duplicates are dropped, and consecutive periods for the same room and limit are joined
        /// into one message. Each message is then copied for every rate plan except "0" of the
        /// matching rooms from GetRoomList. Messages are sent in one request per RatePlanID.
        /// GetRoomList is called even when availability is empty, and in that case nothing more is
        /// sent.
        /// </summary>
        public static void SetAvailability(string id, string password, List<AllotmentBase> availability)
        {
            var request = new OTA_HotelAvailNotifRQ();
            List<OTA_HotelAvailNotifRQAvailStatusMessage> messages = new List<OTA_HotelAvailNotifRQAvailStatusMessage>();
            // Sorting by Start in place means the earlier neighbour already has its message when
            // the later period arrives.
            availability.Sort(delegate (AllotmentBase a, AllotmentBase b)
            {
                return a.Start.CompareTo(b.Start);
            });

            var added = new List<AllotmentBase>();
            foreach (AllotmentBase allotment in availability)
            {
                // An allotment equal to one already seen in Availability, End, Start and Id is
                // skipped. A repeated input row therefore neither adds a message nor extends one
                // twice.
                if (added.Any(m => m.Availability == allotment.Availability && m.End == allotment.End && m.Start == allotment.Start && m.Id == allotment.Id))
                {
                    continue;
                }
                else
                {
                    added.Add(allotment);
                }
                // A period joins an existing message when that message ends on the date this one
                // starts, for the same room and limit. Dates are compared as yyyy-MM-dd text, so
                // the time of day is ignored. Example: room R with limit 2 from day 1 to day 3 and
                // again from day 3 to day 5 gives one message from day 1 to day 5. A limit of 1
                // for the second period would start a new message instead.
                var availabilitystatus = messages.Find(m => m.StatusApplicationControl.End == allotment.Start.ToString("yyyy-MM-dd") && m.StatusApplicationControl.InvCode == allotment.Id && m.BookingLimit == allotment.Availability);
                if (availabilitystatus == null)
                {
                    // These base messages leave RatePlanID unset, so they later group under a null
                    // key and are sent in their own request.
                    OTA_HotelAvailNotifRQAvailStatusMessage message = new OTA_HotelAvailNotifRQAvailStatusMessage();
                    message.StatusApplicationControl = new OTA_HotelAvailNotifRQAvailStatusMessageStatusApplicationControl();
                    message.StatusApplicationControl.Start = allotment.Start.ToString("yyyy-MM-dd");
                    message.StatusApplicationControl.End = allotment.End.ToString("yyyy-MM-dd");
                    message.StatusApplicationControl.InvCode = allotment.Id;
                    message.BookingLimit = allotment.Availability;
                    messages.Add(message);
                }
                else
                {
                    // Only End moves; Start stays at the first period's date.
                    availabilitystatus.StatusApplicationControl.End = allotment.End.ToString("yyyy-MM-dd");
                }
            }

            // Copies for each rate plan are collected in a separate list and appended after the
            // loop. Adding to messages while enumerating it would make List's enumerator throw
            // InvalidOperationException.
            List<OTA_HotelAvailNotifRQAvailStatusMessage> extramessages = new List<OTA_HotelAvailNotifRQAvailStatusMessage>();
            //zet alle rateplans op dezelfde beschikbaarheid
            var accommodations = GetRoomList(id, password);
            foreach (OTA_HotelAvailNotifRQAvailStatusMessage message in messages)
            {
                foreach (OTA_HotelRoomListRSHotelRoomList accommodation in accommodations.HotelRoomLists)
                {
                    foreach (OTA_HotelRoomListRSHotelRoomListRoomStay room in accommodation.RoomStays)
                    {
                        // A room stay matches when any of its room types has the message's InvCode
                        // as RoomID; every rate plan of that stay other than "0" then receives a
                        // copy.
                        if (room.RoomTypes.Any(t => t.RoomID == message.StatusApplicationControl.InvCode))
                        {

                            foreach (OTA_HotelRoomListRSHotelRoomListRoomStayRatePlan plan in room.RatePlans)
                            {
                                // Plan "0" is skipped; SetRatesAndRestrictions maps rate plan code
                                // "1" to this same id.
                                if (plan.RatePlanID != "0")
                                {
                                    OTA_HotelAvailNotifRQAvailStatusMessage newMessage = new OTA_HotelAvailNotifRQAvailStatusMessage();
                                    newMessage.StatusApplicationControl = new OTA_HotelAvailNotifRQAvailStatusMessageStatusApplicationControl();
                                    newMessage.StatusApplicationControl.Start = message.StatusApplicationControl.Start;
                                    newMessage.StatusApplicationControl.End = message.StatusApplicationControl.End;
                                    newMessage.StatusApplicationControl.InvCode = message.StatusApplicationControl.InvCode;
                                    newMessage.StatusApplicationControl.RatePlanID = plan.RatePlanID;
                                    newMessage.BookingLimit = message.BookingLimit;
                                    // The same room can appear in several room stays or room
                                    // lists. IsAlreadyAdded keeps one copy per period, room, plan
                                    // and limit.
                                    if (!IsAlreadyAdded(extramessages, newMessage))
                                    {
                                        extramessages.Add(newMessage);
                                    }
                                }
                            }
                        }
                    }
                }
            }
            // The per-plan copies follow the base messages, so the list now holds room-level and
            // plan-level messages for the same periods.
            messages.AddRange(extramessages);


            // Messages are grouped by RatePlanID. The room-level messages (null id) form one
            // request and each rate plan's copies form their own; Enumerable.GroupBy accepts the
            // null key.
            var groups = messages.GroupBy(l => l.StatusApplicationControl.RatePlanID);

            foreach (var group in groups)
            {
                // One request object is reused for every group. Each group overwrites its messages
                // and POS before serialization, so each XML holds only that group's messages.
                request.AvailStatusMessages = group.ToArray();
                request.POS = new OTA_HotelAvailNotifRQPOS();
                request.POS.Source = new OTA_HotelAvailNotifRQPOSSource();
                request.POS.Source.RequestorID = new OTA_HotelAvailNotifRQPOSSourceRequestorID();
                request.POS.Source.RequestorID.Type = "1";
                request.POS.Source.RequestorID.ID = id;
                request.POS.Source.RequestorID.MessagePassword = password;
                request.Version = "2.0";
                // A fresh client per group, created before serialization and the retry loop.
                MyWebClient conn = new MyWebClient();
                string sendString = XmlConverter<OTA_HotelAvailNotifRQ>.ToXML(request);
                // The same error-reply retry as in SetRatesAndRestrictions, but with a pause of 1,
                // 2 and 3 s after the first three error replies. The fourth error reply throws, so
                // later groups are not sent, and groups already posted are not undone.
                int tries = 0;
                while (true)
                {
                    var receiveString = conn.UploadStringWithRetry(availabilityUrl, sendString);
                    if (!receiveString.Contains("Error"))
                    {
                        break;
                    }
                    if (tries == 3)
                    {
                        throw new Exception(string.Format("Fout opgetreden bij het bijwerken van Cubilis: {0}", receiveString));
                    }
                    tries++;
                    Thread.Sleep(1000 * tries);
                }
            }
        }

        /// <summary>
        /// Expands each restriction range into one message per night and writes the merged result
        /// into request.AvailStatusMessages, replacing whatever was there. In this method the
        /// ArrivalDays bit alone sets the trailing pair for both SetMinLOS and SetMaxLOS. items is
        /// sorted in place by Start.
        /// </summary>
        public static void AddRestrictions(List<RestrictionBase> items, OTA_HotelAvailNotifRQ request)
        {
            // newrequest refers to the same object as request, so the assignment at the end is
            // visible to the caller.
            var newrequest = request;
            List<OTA_HotelAvailNotifRQAvailStatusMessage> availList = new List<OTA_HotelAvailNotifRQAvailStatusMessage>();
            items.Sort(delegate (RestrictionBase a, RestrictionBase b)
            {
                return a.Start.CompareTo(b.Start);
            });

            foreach (RestrictionBase item in items)
            {
                // End is inclusive. A range from day 1 to day 3 yields three one-night messages:
                // 1–2, 2–3 and 3–4. When End is before Start, the item yields no messages.
                for (DateTime date = item.Start; date <= item.End; date = date.AddDays(1))
                {
                    OTA_HotelAvailNotifRQAvailStatusMessage available = null;
                    available = new OTA_HotelAvailNotifRQAvailStatusMessage();
                    available.StatusApplicationControl = new OTA_HotelAvailNotifRQAvailStatusMessageStatusApplicationControl();
                    available.StatusApplicationControl.Start = date.ToString("yyyy-MM-dd");
                    // End is the following day, so each message covers one night; CombineMessages
                    // relies on this End matching the next night's Start.
                    available.StatusApplicationControl.End = date.AddDays(1).ToString("yyyy-MM-dd");
                    available.StatusApplicationControl.InvCode = item.RoomId;
                    // The same "1" to "0" plan mapping as for rates, so restriction and rate
                    // messages for a plan share one RatePlanID.
                    if (item.RatePlanCode != "1")
                    {
                        available.StatusApplicationControl.RatePlanID = item.RatePlanCode;
                    }
                    else
                    {
                        available.StatusApplicationControl.RatePlanID = "0";
                    }
                    List<OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay> losList = new List<OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay>();

                    // Each day starts Closed and is opened below only when the flags allow it.
                    available.RestrictionStatus = new OTA_HotelAvailNotifRQAvailStatusMessageRestrictionStatus()
                    {
                        Status = "Closed".ToString()
                    };
                    // ActiveDays is a weekday bit mask, with bit 0 for Monday up to bit 6 for
                    // Sunday; it does not follow the numeric DayOfWeek values, where Sunday is 0.
                    // Example: ActiveDays 31 (bits 0–4) opens Monday to Friday. A Saturday in the
                    // range stays Closed and gets no min/max entries from these blocks. At most
                    // one of the seven blocks can match a given date.
                    if (item.ActiveDays != 0 && !item.Closed)
                    {

                        if (date.DayOfWeek == DayOfWeek.Monday && (item.ActiveDays & (1 << 0)) == (1 << 0))
                        {
                            available.RestrictionStatus.Status = "Open";
                            // A positive minimum for the day is sent as is; zero or less becomes
                            // "1".
                            if (item.MinLenghtOfStayMa > 0)
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMinLOS", Time = item.MinLenghtOfStayMa.ToString() });
                            }
                            else
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMinLOS", Time = "1" });
                            }
                            // The maximum is nullable; null, zero or a negative value becomes
                            // "99". ToString on the nullable with a value gives the plain number.
                            if (item.MaxLenghtOfStayMa.GetValueOrDefault() > 0)
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMaxLOS", Time = item.MaxLenghtOfStayMa.ToString() });
                            }
                            else
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMaxLOS", Time = "99" });
                            }
                        }
                        // Tuesday uses bit 1 (value 2) with the ...Di fields. The remaining blocks
                        // follow the same pattern, ending with Sunday at bit 6 (value 64) and the
                        // ...Zo fields.
                        if (date.DayOfWeek == DayOfWeek.Tuesday && (item.ActiveDays & (1 << 1)) == (1 << 1))
                        {
                            available.RestrictionStatus.Status = "Open";
                            if (item.MinLenghtOfStayDi > 0)
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMinLOS", Time = item.MinLenghtOfStayDi.ToString() });
                            }
                            else
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMinLOS", Time = "1" });
                            }
                            if (item.MaxLenghtOfStayDi.GetValueOrDefault() > 0)
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMaxLOS", Time = item.MaxLenghtOfStayDi.ToString() });
                            }
                            else
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMaxLOS", Time = "99" });
                            }
                        }
                        if (date.DayOfWeek == DayOfWeek.Wednesday && (item.ActiveDays & (1 << 2)) == (1 << 2))
                        {
                            available.RestrictionStatus.Status = "Open";
                            if (item.MinLenghtOfStayWo > 0)
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMinLOS", Time = item.MinLenghtOfStayWo.ToString() });
                            }
                            else
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMinLOS", Time = "1" });
                            }
                            if (item.MaxLenghtOfStayWo.GetValueOrDefault() > 0)
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMaxLOS", Time = item.MaxLenghtOfStayWo.ToString() });
                            }
                            else
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMaxLOS", Time = "99" });
                            }
                        }
                        if (date.DayOfWeek == DayOfWeek.Thursday && (item.ActiveDays & (1 << 3)) == (1 << 3))
                        {
                            available.RestrictionStatus.Status = "Open";
                            if (item.MinLenghtOfStayDo > 0)
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMinLOS", Time = item.MinLenghtOfStayDo.ToString() });
                            }
                            else
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMinLOS", Time = "1" });
                            }
                            if (item.MaxLenghtOfStayDo.GetValueOrDefault() > 0)
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMaxLOS", Time = item.MaxLenghtOfStayDo.ToString() });
                            }
                            else
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMaxLOS", Time = "99" });
                            }
                        }
                        if (date.DayOfWeek == DayOfWeek.Friday && (item.ActiveDays & (1 << 4)) == (1 << 4))
                        {
                            available.RestrictionStatus.Status = "Open";
                            if (item.MinLenghtOfStayVr > 0)
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMinLOS", Time = item.MinLenghtOfStayVr.ToString() });
                            }
                            else
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMinLOS", Time = "1" });
                            }
                            if (item.MaxLenghtOfStayVr.GetValueOrDefault() > 0)
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMaxLOS", Time = item.MaxLenghtOfStayVr.ToString() });
                            }
                            else
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMaxLOS", Time = "99" });
                            }
                        }
                        if (date.DayOfWeek == DayOfWeek.Saturday && (item.ActiveDays & (1 << 5)) == (1 << 5))
                        {
                            available.RestrictionStatus.Status = "Open";
                            if (item.MinLenghtOfStayZa > 0)
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMinLOS", Time = item.MinLenghtOfStayZa.ToString() });
                            }
                            else
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMinLOS", Time = "1" });
                            }
                            if (item.MaxLenghtOfStayZa.GetValueOrDefault() > 0)
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMaxLOS", Time = item.MaxLenghtOfStayZa.ToString() });
                            }
                            else
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMaxLOS", Time = "99" });
                            }
                        }
                        if (date.DayOfWeek == DayOfWeek.Sunday && (item.ActiveDays & (1 << 6)) == (1 << 6))
                        {
                            available.RestrictionStatus.Status = "Open";
                            if (item.MinLenghtOfStayZo > 0)
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMinLOS", Time = item.MinLenghtOfStayZo.ToString() });
                            }
                            else
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMinLOS", Time = "1" });
                            }
                            if (item.MaxLenghtOfStayZo.GetValueOrDefault() > 0)
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMaxLOS", Time = item.MaxLenghtOfStayZo.ToString() });
                            }
                            else
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMaxLOS", Time = "99" });
                            }
                        }
                    }
                    else if (!item.Closed)
                    {
                        // ActiveDays 0 with Closed false opens every day but adds no min/max
                        // values for the day. Closed true keeps the day Closed whatever the masks
                        // say.
                        available.RestrictionStatus.Status = "Open";
                    }

                    // ArrivalDays uses the same Monday-bit-0 layout. With ActiveDays 0 or Closed
                    // set, the pair added here is the only LengthsOfStay content. For an open
                    // active day it follows the two values added above, giving four entries.
                    if ((date.DayOfWeek == DayOfWeek.Monday && (item.ArrivalDays & (1 << 0)) != (1 << 0)) ||
                        (date.DayOfWeek == DayOfWeek.Tuesday && (item.ArrivalDays & (1 << 1)) != (1 << 1)) ||
                        (date.DayOfWeek == DayOfWeek.Wednesday && (item.ArrivalDays & (1 << 2)) != (1 << 2)) ||
                        (date.DayOfWeek == DayOfWeek.Thursday && (item.ArrivalDays & (1 << 3)) != (1 << 3)) ||
                        (date.DayOfWeek == DayOfWeek.Friday && (item.ArrivalDays & (1 << 4)) != (1 << 4)) ||
                        (date.DayOfWeek == DayOfWeek.Saturday && (item.ArrivalDays & (1 << 5)) != (1 << 5)) ||
                        (date.DayOfWeek == DayOfWeek.Sunday && (item.ArrivalDays & (1 << 6)) != (1 << 6)))
                    {
                        // Arrival not allowed on this weekday: both SetMinLOS and SetMaxLOS get
                        // "-1".
                        losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMinLOS", Time = "-1" });
                        losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMaxLOS", Time = "-1" });
                    }
                    else
                    {
                        // Arrival allowed: both entries get "0".
                        losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMinLOS", Time = "0" });
                        losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMaxLOS", Time = "0" });
                    }
                    // The order of LengthsOfStay matters: FindExisting compares entries by
                    // position, so two days merge only when their lists match element by element.
                    available.LengthsOfStay = losList.ToArray();
                    availList.Add(available);
                }
            }
            // Consecutive nights with the same status and LOS list collapse into one message. For
            // example, Monday to Wednesday with equal values become one message spanning three
            // nights.
            newrequest.AvailStatusMessages = CombineMessages(availList).ToArray();
        }

        /// <summary>
        /// Finds a kept message that itemToFind can extend: the candidate must end where itemToFind
        /// starts. A candidate with BestAvailableRates also needs equal Amount and RatePlanCode at
        /// each index. Otherwise it needs the same RestrictionStatus.Status, the same number of
        /// LengthsOfStay and each entry's type and Time equal in order. The first match is
        /// returned, or null when none fits.
        /// </summary>
        private static OTA_HotelAvailNotifRQAvailStatusMessage FindExisting(List<OTA_HotelAvailNotifRQAvailStatusMessage> existingList, OTA_HotelAvailNotifRQAvailStatusMessage itemToFind)
        {
            bool match = false;
            foreach (var item in existingList)
            {
                match = false;
                if (item.BestAvailableRates != null)
                {
                    // Start and End are compared as text, so adjacency holds only when both
                    // periods write the shared day identically.
                    if (item.StatusApplicationControl.End == itemToFind.StatusApplicationControl.Start)
                    {
                        match = true;
                        // match starts true, and any differing index sets it false; nothing in the
                        // loop sets it back to true, so the result holds only when every index
                        // agrees.
                        for (int i = 0; i < item.BestAvailableRates?.Length; i++)
                        {
                            if (itemToFind.BestAvailableRates[i].Amount == item.BestAvailableRates[i].Amount && itemToFind.BestAvailableRates[i].RatePlanCode == item.BestAvailableRates[i].RatePlanCode)
                            {
                                match = match;
                            }
                            else
                            {
                                match = false;
                            }
                        }
                    }
                }
                else
                {
                    // The lengths of the LengthsOfStay arrays are checked first, so the element
                    // loop below compares lists of equal size.
                    if (item.StatusApplicationControl.End == itemToFind.StatusApplicationControl.Start && item.RestrictionStatus.Status == itemToFind.RestrictionStatus.Status && item.LengthsOfStay.Count() == itemToFind.LengthsOfStay.Count())
                    {
                        match = true;
                        for (int i = 0; i < item.LengthsOfStay?.Length; i++)
                        {
                            if (itemToFind.LengthsOfStay[i].MinMaxMessageType == item.LengthsOfStay[i].MinMaxMessageType && itemToFind.LengthsOfStay[i].Time == item.LengthsOfStay[i].Time)
                            {
                                match = match;
                            }
                            else
                            {
                                match = false;
                            }
                        }
                    }
                }

                // The first candidate that passes is returned; later ones are not examined.
                if (match)
                {
                    return item;
                }
            }
            return null;
        }

        /// <summary>
        /// Merges neighbouring messages in input order. Each item either extends the End of a
        /// compatible message already kept or is kept as a new one. Only kept messages are
        /// searched, so the input must be ordered by start. Example: one-night messages D1–D2,
        /// D2–D3 and D3–D4 with equal content give one message D1–D4.
        /// </summary>
        private static List<OTA_HotelAvailNotifRQAvailStatusMessage> CombineMessages(List<OTA_HotelAvailNotifRQAvailStatusMessage> listToCombine)
        {
            List<OTA_HotelAvailNotifRQAvailStatusMessage> combinedList = new List<OTA_HotelAvailNotifRQAvailStatusMessage>();

            foreach (var item in listToCombine)
            {
                var founditem = FindExisting(combinedList, item);
                if (founditem != null)
                {
                    // The found message is changed in place and the item itself is dropped, so the
                    // returned list holds some of the original objects with a later End.
                    founditem.StatusApplicationControl.End = item.StatusApplicationControl.End;
                }
                else
                {
                    // Input with no compatible earlier message, including the first item, starts
                    // its own entry.
                    combinedList.Add(item);
                }
            }
            return combinedList;
        }

        /// <summary>
        /// Requests reservations with a single OTA_HotelResRQ, version "2.01". When withDate is
        /// true, fromdate goes into PurgeDate as yyyy-MM-dd; otherwise PurgeDate stays unset. The
        /// reply is deserialized without a check for "Error" text, and the raw XML is kept in
        /// result.Xml.
        /// </summary>
        public static OTA_HotelResRS GetReservations(string id, string password, DateTime fromdate, bool withDate)
        {
            MyWebClient conn = new MyWebClient();
            OTA_HotelResRQ request = new OTA_HotelResRQ();
            request.POS = new OTA_HotelResRQPOS();
            request.POS.Source = new OTA_HotelResRQPOSSource();
            request.POS.Source.RequestorID = new OTA_HotelResRQPOSSourceRequestorID();
            request.POS.Source.RequestorID.Type = "1";
            request.POS.Source.RequestorID.ID = id;
            request.POS.Source.RequestorID.MessagePassword = password;
            List<OTA_HotelResRQHotelReservations> resList = new List<OTA_HotelResRQHotelReservations>();
            OTA_HotelResRQHotelReservations res = new OTA_HotelResRQHotelReservations();
            res.HotelReservation = new OTA_HotelResRQHotelReservationsHotelReservation();

            if (withDate)
            {
                // Only the date part is sent; the format drops any time of day in fromdate.
                res.HotelReservation.PurgeDate = fromdate.ToString("yyyy-MM-dd");
            }

            resList.Add(res);
            // The request holds exactly one HotelReservations entry.
            request.HotelReservations = resList.ToArray();
            request.Version = "2.01";
            string sendString = XmlConverter<OTA_HotelResRQ>.ToXML(request);
            string receiveString = conn.UploadStringWithRetry(reservationsUrl, sendString);
            var result = XmlConverter<OTA_HotelResRS>.ToObject(receiveString);
            // The raw reply text is kept on the result, so callers have the exact XML that was
            // parsed.
            result.Xml = receiveString;
            return result;
        }

        /// <summary>
        /// Fetches the room and rate-plan list for the account; SetAvailability reads its
        /// HotelRoomLists, RoomStays, RoomTypes and RatePlans. The request carries an empty
        /// HotelRoomLists array and version "2.0".
        /// </summary>
        public static OTA_HotelRoomListRS GetRoomList(string id, string password)
        {
            MyWebClient conn = new MyWebClient();
            OTA_HotelRoomListRQ request = new OTA_HotelRoomListRQ();
            request.POS = new OTA_HotelRoomListRQPOS();
            request.POS.Source = new OTA_HotelRoomListRQPOSSource();
            request.POS.Source.RequestorID = new OTA_HotelRoomListRQPOSSourceRequestorID();
            request.POS.Source.RequestorID.Type = "1";
            request.POS.Source.RequestorID.ID = id;
            request.POS.Source.RequestorID.MessagePassword = password;
            request.HotelRoomLists = new List<OTA_HotelRoomListRQHotelRoomLists>().ToArray();
            request.Version = "2.0";

            string sendString = XmlConverter<OTA_HotelRoomListRQ>.ToXML(request);
            string receiveString = conn.UploadStringWithRetry(accommodationsUrl, sendString);
            // A reply containing "Error" throws before any deserialization is attempted, so
            // callers never get a partly filled list from an error reply.
            if (receiveString.Contains("Error"))
            {
                throw new Exception(string.Format("Fout opgetreden bij het bijwerken van Cubilis: {0}", receiveString));
            }
            return XmlConverter<OTA_HotelRoomListRS>.ToObject(receiveString);
        }

        /// <summary>
        /// Same per-night expansion and merge as AddRestrictions, and the one
        /// SetRatesAndRestrictions calls. Here the trailing pair is split: ArrivalDays sets the
        /// SetMinLOS value and DepartureDays the SetMaxLOS value. The result replaces
        /// request.AvailStatusMessages, and items is sorted in place by Start.
        /// </summary>
        public static void AddRestrictionsNew(List<RestrictionBase> items, OTA_HotelAvailNotifRQ request)
        {
            var newrequest = request;
            List<OTA_HotelAvailNotifRQAvailStatusMessage> availList = new List<OTA_HotelAvailNotifRQAvailStatusMessage>();
            // Sorting by Start lets CombineMessages meet earlier nights before the nights that
            // extend them.
            items.Sort(delegate (RestrictionBase a, RestrictionBase b)
            {
                return a.Start.CompareTo(b.Start);
            });

            foreach (RestrictionBase item in items)
            {
                // One message per night for every day from Start through End inclusive, each
                // ending on the following day.
                for (DateTime date = item.Start; date <= item.End; date = date.AddDays(1))
                {
                    OTA_HotelAvailNotifRQAvailStatusMessage available = null;
                    available = new OTA_HotelAvailNotifRQAvailStatusMessage();
                    available.StatusApplicationControl = new OTA_HotelAvailNotifRQAvailStatusMessageStatusApplicationControl();
                    available.StatusApplicationControl.Start = date.ToString("yyyy-MM-dd");
                    available.StatusApplicationControl.End = date.AddDays(1).ToString("yyyy-MM-dd");
                    available.StatusApplicationControl.InvCode = item.RoomId;
                    // RatePlanCode "1" is again sent as "0", matching the rate messages built in
                    // SetRatesAndRestrictions.
                    if (item.RatePlanCode != "1")
                    {
                        available.StatusApplicationControl.RatePlanID = item.RatePlanCode;
                    }
                    else
                    {
                        available.StatusApplicationControl.RatePlanID = "0";
                    }
                    List<OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay> losList = new List<OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay>();

                    available.RestrictionStatus = new OTA_HotelAvailNotifRQAvailStatusMessageRestrictionStatus()
                    {
                        Status = "Closed".ToString()
                    };
                    // Closed takes precedence: when it is true, the day stays Closed and only the
                    // arrival and departure entries below are added.
                    if (item.ActiveDays != 0 && !item.Closed)
                    {

                        // Bit k of ActiveDays covers Monday (k = 0) through Sunday (k = 6); only
                        // the block for the date's weekday can run.
                        if (date.DayOfWeek == DayOfWeek.Monday && (item.ActiveDays & (1 << 0)) == (1 << 0))
                        {
                            available.RestrictionStatus.Status = "Open";
                            if (item.MinLenghtOfStayMa > 0)
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMinLOS", Time = item.MinLenghtOfStayMa.ToString() });
                            }
                            else
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMinLOS", Time = "1" });
                            }
                            // GetValueOrDefault turns a null maximum into 0, which falls to the
                            // "99" default.
                            if (item.MaxLenghtOfStayMa.GetValueOrDefault() > 0)
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMaxLOS", Time = item.MaxLenghtOfStayMa.ToString() });
                            }
                            else
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMaxLOS", Time = "99" });
                            }
                        }
                        if (date.DayOfWeek == DayOfWeek.Tuesday && (item.ActiveDays & (1 << 1)) == (1 << 1))
                        {
                            available.RestrictionStatus.Status = "Open";
                            if (item.MinLenghtOfStayDi > 0)
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMinLOS", Time = item.MinLenghtOfStayDi.ToString() });
                            }
                            else
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMinLOS", Time = "1" });
                            }
                            if (item.MaxLenghtOfStayDi.GetValueOrDefault() > 0)
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMaxLOS", Time = item.MaxLenghtOfStayDi.ToString() });
                            }
                            else
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMaxLOS", Time = "99" });
                            }
                        }
                        if (date.DayOfWeek == DayOfWeek.Wednesday && (item.ActiveDays & (1 << 2)) == (1 << 2))
                        {
                            available.RestrictionStatus.Status = "Open";
                            if (item.MinLenghtOfStayWo > 0)
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMinLOS", Time = item.MinLenghtOfStayWo.ToString() });
                            }
                            else
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMinLOS", Time = "1" });
                            }
                            if (item.MaxLenghtOfStayWo.GetValueOrDefault() > 0)
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMaxLOS", Time = item.MaxLenghtOfStayWo.ToString() });
                            }
                            else
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMaxLOS", Time = "99" });
                            }
                        }
                        if (date.DayOfWeek == DayOfWeek.Thursday && (item.ActiveDays & (1 << 3)) == (1 << 3))
                        {
                            available.RestrictionStatus.Status = "Open";
                            if (item.MinLenghtOfStayDo > 0)
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMinLOS", Time = item.MinLenghtOfStayDo.ToString() });
                            }
                            else
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMinLOS", Time = "1" });
                            }
                            if (item.MaxLenghtOfStayDo.GetValueOrDefault() > 0)
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMaxLOS", Time = item.MaxLenghtOfStayDo.ToString() });
                            }
                            else
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMaxLOS", Time = "99" });
                            }
                        }
                        if (date.DayOfWeek == DayOfWeek.Friday && (item.ActiveDays & (1 << 4)) == (1 << 4))
                        {
                            available.RestrictionStatus.Status = "Open";
                            if (item.MinLenghtOfStayVr > 0)
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMinLOS", Time = item.MinLenghtOfStayVr.ToString() });
                            }
                            else
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMinLOS", Time = "1" });
                            }
                            if (item.MaxLenghtOfStayVr.GetValueOrDefault() > 0)
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMaxLOS", Time = item.MaxLenghtOfStayVr.ToString() });
                            }
                            else
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMaxLOS", Time = "99" });
                            }
                        }
                        if (date.DayOfWeek == DayOfWeek.Saturday && (item.ActiveDays & (1 << 5)) == (1 << 5))
                        {
                            available.RestrictionStatus.Status = "Open";
                            if (item.MinLenghtOfStayZa > 0)
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMinLOS", Time = item.MinLenghtOfStayZa.ToString() });
                            }
                            else
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMinLOS", Time = "1" });
                            }
                            if (item.MaxLenghtOfStayZa.GetValueOrDefault() > 0)
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMaxLOS", Time = item.MaxLenghtOfStayZa.ToString() });
                            }
                            else
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMaxLOS", Time = "99" });
                            }
                        }
                        if (date.DayOfWeek == DayOfWeek.Sunday && (item.ActiveDays & (1 << 6)) == (1 << 6))
                        {
                            available.RestrictionStatus.Status = "Open";
                            if (item.MinLenghtOfStayZo > 0)
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMinLOS", Time = item.MinLenghtOfStayZo.ToString() });
                            }
                            else
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMinLOS", Time = "1" });
                            }
                            if (item.MaxLenghtOfStayZo.GetValueOrDefault() > 0)
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMaxLOS", Time = item.MaxLenghtOfStayZo.ToString() });
                            }
                            else
                            {
                                losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMaxLOS", Time = "99" });
                            }
                        }
                    }
                    else if (!item.Closed)
                    {
                        // No active-day mask, but not closed: the day is open and carries no
                        // explicit min/max values.
                        available.RestrictionStatus.Status = "Open";
                    }


                    // Arrival
                    if ((date.DayOfWeek == DayOfWeek.Monday && (item.ArrivalDays & (1 << 0)) != (1 << 0)) ||
                        (date.DayOfWeek == DayOfWeek.Tuesday && (item.ArrivalDays & (1 << 1)) != (1 << 1)) ||
                        (date.DayOfWeek == DayOfWeek.Wednesday && (item.ArrivalDays & (1 << 2)) != (1 << 2)) ||
                        (date.DayOfWeek == DayOfWeek.Thursday && (item.ArrivalDays & (1 << 3)) != (1 << 3)) ||
                        (date.DayOfWeek == DayOfWeek.Friday && (item.ArrivalDays & (1 << 4)) != (1 << 4)) ||
                        (date.DayOfWeek == DayOfWeek.Saturday && (item.ArrivalDays & (1 << 5)) != (1 << 5)) ||
                        (date.DayOfWeek == DayOfWeek.Sunday && (item.ArrivalDays & (1 << 6)) != (1 << 6)))
                    {
                        // Arrival not allowed on this weekday appends SetMinLOS "-1". Example:
                        // ArrivalDays 1 (Monday only) gives "-1" on every other weekday and "0" on
                        // Mondays.
                        losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMinLOS", Time = "-1" });
                    }
                    else
                    {
                        // Arrival allowed: SetMinLOS "0" is appended after any value from the day
                        // blocks.
                        losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMinLOS", Time = "0" });
                    }

                    //Departure
                    if ((date.DayOfWeek == DayOfWeek.Monday && (item.DepartureDays & (1 << 0)) != (1 << 0)) ||
                        (date.DayOfWeek == DayOfWeek.Tuesday && (item.DepartureDays & (1 << 1)) != (1 << 1)) ||
                        (date.DayOfWeek == DayOfWeek.Wednesday && (item.DepartureDays & (1 << 2)) != (1 << 2)) ||
                        (date.DayOfWeek == DayOfWeek.Thursday && (item.DepartureDays & (1 << 3)) != (1 << 3)) ||
                        (date.DayOfWeek == DayOfWeek.Friday && (item.DepartureDays & (1 << 4)) != (1 << 4)) ||
                        (date.DayOfWeek == DayOfWeek.Saturday && (item.DepartureDays & (1 << 5)) != (1 << 5)) ||
                        (date.DayOfWeek == DayOfWeek.Sunday && (item.DepartureDays & (1 << 6)) != (1 << 6)))
                    {
                        // DepartureDays uses the same bit layout, and a clear bit appends
                        // SetMaxLOS "-1". An open active day therefore ends with four entries:
                        // min, max, arrival marker and departure marker.
                        losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMaxLOS", Time = "-1" });
                    }
                    else
                    {
                        // Departure allowed: SetMaxLOS "0".
                        losList.Add(new OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay() { MinMaxMessageType = "SetMaxLOS", Time = "0" });
                    }
                    // FindExisting compares entries position by position, so this fixed order
                    // decides whether two nights can be merged.
                    available.LengthsOfStay = losList.ToArray();
                    availList.Add(available);
                }
            }
            // Overwrites the caller's request messages with the merged list. For an empty items
            // list this is an empty array, and SetRatesAndRestrictions then returns without
            // sending.
            newrequest.AvailStatusMessages = CombineMessages(availList).ToArray();
        }
    }
}
