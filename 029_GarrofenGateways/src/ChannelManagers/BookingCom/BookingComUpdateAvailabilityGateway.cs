/*
 * Turns allotments and stay restrictions into OTA_HotelAvailNotifRQ requests and posts them to
 * Booking.com through a client from IBookingComClientProvider. Allotments map one-to-one onto
 * messages that carry a booking limit. Restrictions are sorted by rate plan and start, and
 * GetClearLOSMessages puts per-plan reset messages in front of them. The restrictions are then
 * expanded into one message per day, and CombineAvailStatusMessages folds those days into date
 * ranges before LocatorIDs are numbered. ClearRestrictionsAsync reuses the reset messages,
 * rewrites them to an open, unlimited state and sends them the same way. Every request goes
 * through PostToClientAsync, which sends nothing unless the account for the connection string's
 * database has Booking.com active, and which turns error responses or responses without success
 * into exceptions.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Gateways.ChannelManagers.BookingCom.Dto;
using Garrofen.Gateways.Interfaces.Account;
using Garrofen.Gateways.Interfaces.ChannelManagers.BookingCom;
using Garrofen.Shared;
using Newtonsoft.Json;
using ServiceStack.Logging;

namespace Garrofen.Gateways.ChannelManagers.BookingCom
{
    public class BookingComUpdateAvailabilityGateway : Interfaces.ChannelManagers.IUpdateAvailabilityGateway
    {
        /// <summary>
        /// Relative path passed to the client's PostAsync for every request this class sends,
        /// allotments and restrictions alike.
        /// </summary>
        private static readonly string UpdateAvailabilityUri = "hotels/ota/OTA_HotelAvailNotif";

        /// <summary>
        /// Static, so all instances share this field and each constructor call replaces its value.
        /// </summary>
        private static IBookingComClientProvider          _bookingComClientProvider;
        /// <summary>
        /// Its Database value selects which account PostToClientAsync checks for an active
        /// Booking.com integration.
        /// </summary>
        private readonly IHaveConnectionString            _connectionString;
        private readonly IAccountGateway                  _accountGateway;
        /// <summary>
        /// Read by GetRestrictionStatuses once per generated day to build the advance-booking
        /// offset.
        /// </summary>
        private readonly ISettingsController              _settingsController;
        private readonly ILog                             _log;

        public BookingComUpdateAvailabilityGateway (IBookingComClientProvider bookingComClientProvider, IHaveConnectionString connectionString,
                                                    IAccountGateway accountGateway, ISettingsController settingsController)

        {
            _settingsController = settingsController;
            _bookingComClientProvider = bookingComClientProvider;
            _connectionString         = connectionString;
            _accountGateway           = accountGateway;

            // GetType() gives the runtime type, so a subclass logs under its own name.
            _log = LogManager.GetLogger(GetType());
        }

        #region Public/Interface members
        
        /// <summary>
        /// Builds one message per allotment, in input order, with none of the day expansion or
        /// merging used for restrictions. The returned task is the one from PostToClientAsync, so
        /// it completes without sending anything when the account is inactive.
        /// </summary>
        public Task SendAllotmentAsync(IEnumerable<AllotmentBase> allotments)
        {
            var request = new OTA_HotelAvailNotifRQ
            {
                AvailStatusMessages = { AvailStatusMessage = GetAvailStatusMessages(allotments).ToList() }
            };
            
            return PostToClientAsync(request);
        }

        /// <summary>
        /// With isFullSync the reset messages span from now (UTC) to two years ahead instead of the
        /// restrictions' own range. The per-day messages still cover only each restriction's own
        /// days.
        /// </summary>
        public Task SendRestrictionsAsync(IEnumerable<RestrictionBase> restrictions, bool isFullSync = false)
        {
            var request = new OTA_HotelAvailNotifRQ
                          {
                              AvailStatusMessages =
                              {
                                  AvailStatusMessage = GetAvailStatusMessages(restrictions, isFullSync).ToList()
                              }
                          };

            return PostToClientAsync(request);
        }

        #endregion

        #region Private members

        private IEnumerable<AvailStatusMessage> GetAvailStatusMessages(IEnumerable<AllotmentBase> allotments)
        {
            // LocatorID is the 1-based position, so three allotments get "1", "2" and "3". Id
            // becomes the room type code and Availability the booking limit for the Start..End
            // range.
            return allotments.Select((x, index) => new AvailStatusMessage
                                                    {
                                                        StatusApplicationControl = new StatusApplicationControl
                                                                                   {
                                                                                       Start          = x.Start.ToString("yyyy-MM-dd"),
                                                                                       End            = x.End.ToString("yyyy-MM-dd"),
                                                                                       InvTypeCode    = x.Id,
                                                                                   },
                                                        BookingLimit = x.Availability,
                                                        LocatorID    = (index + 1).ToString()
                                                    }
                                 );
        }

        /// <summary>
        /// Builds two reset messages per distinct rate plan, one with ArrivalDateBased "0" and one
        /// with "1". Each sets minimum stay 1, maximum stay 99 and status Close over one shared
        /// range. Min and Max run before isFullSync is checked, so an empty list throws
        /// InvalidOperationException even in full-sync mode.
        /// </summary>
        private IEnumerable<AvailStatusMessage> GetClearLOSMessages(IEnumerable<RestrictionBase> restrictions, bool isFullSync = false)
        {
            var messages = new List<AvailStatusMessage>();
            var dateFrom = restrictions.Select(x => x.Start).Min();
            var dateTill = restrictions.Select(x => x.End).Max();

            if (isFullSync)
            {
                dateFrom = DateTime.UtcNow;
                dateTill = DateTime.UtcNow.AddYears(2);
            }

            // Only the first restriction's room is used, so every plan's reset messages target
            // that room even if other restrictions name a different one.
            var roomId = restrictions.First().RoomId;
            // Distinct keeps plans in first-seen order; both callers sort by plan code first, so
            // the plans come out in ascending order.
            var planIds = restrictions.Select(x => x.RatePlanCode).Distinct().ToList();
            foreach (var packageId in planIds)
            {
                messages.Add(new AvailStatusMessage
                {
                    StatusApplicationControl = new StatusApplicationControl
                    {
                        Start = dateFrom.ToString("yyyy-MM-dd"),
                        End = dateTill.ToString("yyyy-MM-dd"),
                        InvTypeCode = roomId,
                        RatePlanCode = packageId
                    },
                    LengthsOfStay = new LengthsOfStay
                    {
                        ArrivalDateBased = "0",
                        LengthOfStay = new List<LengthOfStay>
                        {
                            new LengthOfStay
                            {
                                MinMaxMessageType = "SetMinLOS",
                                Time = "1",
                            },
                            new LengthOfStay
                            {
                                MinMaxMessageType = "SetMaxLOS",
                                Time = "99"
                            },
                        }
                    },
                    RestrictionStatus = new List<RestrictionStatus>
                    {
                        new RestrictionStatus
                        {
                            Status = "Close",
                        },
                    }
                });

                // Same as the previous message except for ArrivalDateBased "1", so the
                // arrival-based variant of the stay limits is reset too. Because of that
                // difference the pair never merges in CombineAvailStatusMessages unless a caller
                // rewrites it, as ClearRestrictionsAsync does.
                messages.Add(new AvailStatusMessage
                {
                    StatusApplicationControl = new StatusApplicationControl
                    {
                        Start = dateFrom.ToString("yyyy-MM-dd"),
                        End = dateTill.ToString("yyyy-MM-dd"),
                        InvTypeCode = roomId,
                        RatePlanCode = packageId
                    },
                    LengthsOfStay = new LengthsOfStay
                    {
                        ArrivalDateBased = "1",
                        LengthOfStay = new List<LengthOfStay>
                        {
                            new LengthOfStay
                            {
                                MinMaxMessageType = "SetMinLOS",
                                Time = "1",
                            },
                            new LengthOfStay
                            {
                                MinMaxMessageType = "SetMaxLOS",
                                Time = "99"
                            },
                        }
                    },
                    RestrictionStatus = new List<RestrictionStatus>
                    {
                        new RestrictionStatus
                        {
                            Status = "Close",
                        },
                    }
                });
            }

            return messages;
        }

        /// <summary>
        /// Sorting by plan and then by start puts each plan's consecutive days next to each other.
        /// CombineAvailStatusMessages needs this, because it only folds a message into the one it
        /// kept just before. The reset messages are added first, so in the request they come before
        /// every per-day message.
        /// </summary>
        private IEnumerable<AvailStatusMessage> GetAvailStatusMessages(IEnumerable<RestrictionBase> restrictions, bool isFullSync = false)
        {
            var availStatusMessages = new List<AvailStatusMessage>();
            var restrictionBases    = restrictions.OrderBy(x => x.RatePlanCode).ThenBy(x => x.Start).ToList();

            availStatusMessages.AddRange(GetClearLOSMessages(restrictionBases, isFullSync));

            foreach (RestrictionBase restriction in restrictionBases)
            {
                // Walks every day from Start to End inclusive, so a restriction from day 1 to day
                // 3 yields three one-day messages; if Start is after End it yields none.
                for (DateTime start = restriction.Start; start <= restriction.End; start = start.AddDays(1))
                {
                    var message = new AvailStatusMessage
                                  {
                                      StatusApplicationControl = new StatusApplicationControl
                                                                 {
                                                                     Start        = start.ToString("yyyy-MM-dd"),
                                                                     End          = start.ToString("yyyy-MM-dd"),
                                                                     InvTypeCode  = restriction.RoomId,
                                                                     RatePlanCode = restriction.RatePlanCode,
                                                                 },
                                      LengthsOfStay = new LengthsOfStay
                                                      {
                                                          ArrivalDateBased = restriction.OnlyUseMinstayForArrivalDay ? "1" : "0",
                                                          LengthOfStay     = GetLengthOfStays(restriction, start),
                                                      },
                                      RestrictionStatus = GetRestrictionStatuses(restriction, start)
                                  };

                    availStatusMessages.Add(message);
                }
            }

            // Merging runs before numbering, so LocatorIDs are contiguous over the messages
            // actually sent and are still unset while messages are being compared.
            var combinedStatusMessages = CombineAvailStatusMessages(availStatusMessages);

            var locatorId = 1;
            foreach (var statusMessage in combinedStatusMessages)
            {
                statusMessage.LocatorID = locatorId++.ToString();
            }

            return combinedStatusMessages;
        }

        /// <summary>
        /// Walks the list once, keeping the last message it added. An incoming message whose
        /// content matches, ignoring dates, is folded in by moving End when it starts the day after
        /// the kept End. If it ends on the same day as the kept End, it is dropped. Anything else,
        /// such as a gap, an overlap with a different end or different content, starts a new entry.
        /// Example: matching one-day messages for days 1, 2 and 3 become one message from day 1 to
        /// day 3. Only neighbours are compared, so input order decides what merges.
        /// </summary>
        private List<AvailStatusMessage> CombineAvailStatusMessages(List<AvailStatusMessage> dirtyList)
        {
            var sortedList  = new List<AvailStatusMessage>();
            AvailStatusMessage last  = null;
            int outdatedCount = 0;
            foreach (var message in dirtyList)
            {
                // Before any message is kept, these extreme values are placeholders; the content
                // check already fails then because last is null.
                var intervalStart = last != null ? DateTime.ParseExact(last.StatusApplicationControl.Start, "yyyy-MM-dd", CultureInfo.InvariantCulture) : DateTime.MinValue;
                var intervalEnd = (last != null ? DateTime.ParseExact(last.StatusApplicationControl.End, "yyyy-MM-dd", CultureInfo.InvariantCulture) : DateTime.MaxValue);

                var incommingIntervalStart = DateTime.ParseExact(message.StatusApplicationControl.Start, "yyyy-MM-dd", CultureInfo.InvariantCulture);
                var incommingIntervalEnd = DateTime.ParseExact(message.StatusApplicationControl.End, "yyyy-MM-dd", CultureInfo.InvariantCulture);

                var equalsIgnoringStartAndEnd = EqualsIgnoringStartAndEnd(message, last);
                if (equalsIgnoringStartAndEnd && intervalEnd.AddDays(1) == incommingIntervalStart)
                {
                    // Mutates the kept message in place; the incoming message is not added to the
                    // result.
                    last.StatusApplicationControl.End = message.StatusApplicationControl.End;
                }
                else if (equalsIgnoringStartAndEnd && intervalEnd == incommingIntervalEnd)
                {
                    // this means that the entry is old and outdated.
                    outdatedCount++;
                    // Duplicate days are removed here, as are the rewritten reset pairs from
                    // ClearRestrictionsAsync, which share Start and End.
                    continue;
                }
                else
                {
                    last = message;
                    sortedList.Add(last);
                }

            }

            return sortedList;
        }

        //Compare 2 objects regardless of Start and End they can different
        public bool EqualsIgnoringStartAndEnd(AvailStatusMessage first, AvailStatusMessage next)
        {
            // Two nulls count as equal, while a null against a message is unequal. That is why
            // CombineAvailStatusMessages always keeps its first message.
            if (ReferenceEquals(first, next))
            {
                return true;
            }

            if(first == null || next == null)
            {
                return false;
            }
            // A JSON round trip makes deep copies, so the dates can be cleared without touching
            // the originals. The copies are serialized again and compared as strings, so every
            // other field must match, including LocatorID and the order of the RestrictionStatus
            // and LengthOfStay lists.
            var firstCopy = JsonConvert.DeserializeObject<AvailStatusMessage>(JsonConvert.SerializeObject(first));
            var nextCopy  = JsonConvert.DeserializeObject<AvailStatusMessage>(JsonConvert.SerializeObject(next));
            firstCopy.StatusApplicationControl.Start = null;
            firstCopy.StatusApplicationControl.End = null;
            nextCopy.StatusApplicationControl.Start = null;
            nextCopy.StatusApplicationControl.End = null;

            var firstStr = JsonConvert.SerializeObject(firstCopy);
            var nextStr  = JsonConvert.SerializeObject(nextCopy);
            var equalsIgnoringStartAndEnd = firstStr == nextStr;
            
            return equalsIgnoringStartAndEnd;
        }

        /// <summary>
        /// Returns exactly three statuses in a fixed order, all carrying the same advance-booking
        /// offset: overall Open or Close taken from Closed, then Arrival, then Departure. Settings
        /// are read on every call, which means once per generated day.
        /// </summary>
        private List<RestrictionStatus> GetRestrictionStatuses(RestrictionBase restriction, DateTime start)
        {
            var settingsOnline = _settingsController.GetSettingsOnline();
            string offsetString = null;
            // Offset examples: 2 nights and 6 hours give "2D6H", 2 nights alone give "2D", and 6
            // hours alone give "6H". When neither value is above zero the offset stays null.
            if (settingsOnline.BookNightsBefore > 0 && settingsOnline.BookHoursBefore > 0)
            {
                offsetString = $"{settingsOnline.BookNightsBefore}D{settingsOnline.BookHoursBefore}H";
            }
            else if (settingsOnline.BookNightsBefore > 0)
            {
                offsetString = $"{settingsOnline.BookNightsBefore}D";
            }
            else if (settingsOnline.BookHoursBefore > 0)
            {
                offsetString = $"{settingsOnline.BookHoursBefore}H";
            }

            var restrictionStatuses = new List<RestrictionStatus>();
            if (restriction.Closed)
            {
                restrictionStatuses.Add(new RestrictionStatus {Status = "Close", MinAdvancedBookingOffset = offsetString});
            }
            else
            {
                restrictionStatuses.Add(new RestrictionStatus {Status = "Open", MinAdvancedBookingOffset = offsetString });
            }

            // ArrivalDays is a weekday bitmask running from Monday 1 to Sunday 64, and arrival
            // closes on this day when its bit is clear. Example: 65 (1 + 64) leaves Monday and
            // Sunday open for arrival and closes the other five days.
            if ((start.DayOfWeek == DayOfWeek.Monday    && (restriction.ArrivalDays & 1)  != 1) ||
                (start.DayOfWeek == DayOfWeek.Tuesday   && (restriction.ArrivalDays & 2)  != 2) ||
                (start.DayOfWeek == DayOfWeek.Wednesday && (restriction.ArrivalDays & 4)  != 4) ||
                (start.DayOfWeek == DayOfWeek.Thursday  && (restriction.ArrivalDays & 8)  != 8) ||
                (start.DayOfWeek == DayOfWeek.Friday    && (restriction.ArrivalDays & 16) != 16) ||
                (start.DayOfWeek == DayOfWeek.Saturday  && (restriction.ArrivalDays & 32) != 32) ||
                (start.DayOfWeek == DayOfWeek.Sunday    && (restriction.ArrivalDays & 64) != 64))
            {
                restrictionStatuses.Add(new RestrictionStatus {Status = "Close", Restriction = "Arrival", MinAdvancedBookingOffset = offsetString});
            }
            else
            {
                restrictionStatuses.Add(new RestrictionStatus {Status = "Open",  Restriction = "Arrival", MinAdvancedBookingOffset = offsetString });
            }

            // Uses the same bit layout for departures, checked against DepartureDays.
            if ((start.DayOfWeek == DayOfWeek.Monday    && (restriction.DepartureDays & 1)  != 1) ||
                (start.DayOfWeek == DayOfWeek.Tuesday   && (restriction.DepartureDays & 2)  != 2) ||
                (start.DayOfWeek == DayOfWeek.Wednesday && (restriction.DepartureDays & 4)  != 4) ||
                (start.DayOfWeek == DayOfWeek.Thursday  && (restriction.DepartureDays & 8)  != 8) ||
                (start.DayOfWeek == DayOfWeek.Friday    && (restriction.DepartureDays & 16) != 16) ||
                (start.DayOfWeek == DayOfWeek.Saturday  && (restriction.DepartureDays & 32) != 32) ||
                (start.DayOfWeek == DayOfWeek.Sunday    && (restriction.DepartureDays & 64) != 64))
            {
                restrictionStatuses.Add(new RestrictionStatus {Status = "Close", Restriction = "Departure", MinAdvancedBookingOffset = offsetString});
            }
            else
            {
                restrictionStatuses.Add(new RestrictionStatus {Status = "Open",  Restriction = "Departure", MinAdvancedBookingOffset = offsetString });
            }

            return restrictionStatuses;
        }

        /// <summary>
        /// ActiveDays 0 yields an empty list, so that day's message carries no stay limits.
        /// Otherwise the branch for the day's weekday passes that day's min and max fields to
        /// GetLengthOfStayForDay, and at most one branch can match.
        /// </summary>
        private List<LengthOfStay> GetLengthOfStays(RestrictionBase restriction, DateTime start)
        {
            var lengthOfStays = new List<LengthOfStay>();
            if (restriction.ActiveDays != 0)
            {
                if (start.DayOfWeek == DayOfWeek.Monday)
                {
                    var monday = GetLengthOfStayForDay(restriction.ActiveDays, AankomstDagen.Maandag, restriction.MinLenghtOfStayMa, restriction.MaxLenghtOfStayMa);
                    lengthOfStays.AddRange(monday);
                }
                if (start.DayOfWeek == DayOfWeek.Tuesday)
                {
                    var tuesday = GetLengthOfStayForDay(restriction.ActiveDays, AankomstDagen.Dinsdag, restriction.MinLenghtOfStayDi, restriction.MaxLenghtOfStayDi);
                    lengthOfStays.AddRange(tuesday);
                }
                if (start.DayOfWeek == DayOfWeek.Wednesday)
                {
                    var wednesday = GetLengthOfStayForDay(restriction.ActiveDays, AankomstDagen.Woensdag, restriction.MinLenghtOfStayWo, restriction.MaxLenghtOfStayWo);
                    lengthOfStays.AddRange(wednesday);
                }
                if (start.DayOfWeek == DayOfWeek.Thursday)
                {
                    var thursday = GetLengthOfStayForDay(restriction.ActiveDays, AankomstDagen.Donderdag, restriction.MinLenghtOfStayDo, restriction.MaxLenghtOfStayDo);
                    lengthOfStays.AddRange(thursday);
                }
                if (start.DayOfWeek == DayOfWeek.Friday)
                {
                    var friday = GetLengthOfStayForDay(restriction.ActiveDays, AankomstDagen.Vrijdag, restriction.MinLenghtOfStayVr, restriction.MaxLenghtOfStayVr);
                    lengthOfStays.AddRange(friday);
                }
                if (start.DayOfWeek == DayOfWeek.Saturday)
                {
                    var saturday = GetLengthOfStayForDay(restriction.ActiveDays, AankomstDagen.Zaterdag, restriction.MinLenghtOfStayZa, restriction.MaxLenghtOfStayZa);
                    lengthOfStays.AddRange(saturday);
                }
                if (start.DayOfWeek == DayOfWeek.Sunday)
                {
                    var sunday = GetLengthOfStayForDay(restriction.ActiveDays, AankomstDagen.Zondag, restriction.MinLenghtOfStayZo, restriction.MaxLenghtOfStayZo);
                    lengthOfStays.AddRange(sunday);
                }
            }

            return lengthOfStays;
        }

        private List<LengthOfStay> GetLengthOfStayForDay(int restrictionActiveDays, AankomstDagen day, int? minLengthOfStay, int? maxLengthOfStay)
        {
            var lengthOfStays = new List<LengthOfStay>();

            // Every bit of the day's flag must be set in the mask; if any is missing, the list
            // stays empty and that day gets no stay limits.
            if ((restrictionActiveDays & (int)day) == (int)day)
            {
                // Lifted comparison: a null, zero or negative minimum compares false and falls
                // back to 1. A null or non-positive maximum likewise falls back to 99.
                if (minLengthOfStay > 0)
                {
                    lengthOfStays.Add(new LengthOfStay
                    {
                        MinMaxMessageType = "SetMinLOS",
                        Time = minLengthOfStay.ToString()
                    });
                }
                else
                {
                    lengthOfStays.Add(new LengthOfStay
                    {
                        MinMaxMessageType = "SetMinLOS",
                        Time = "1"
                    });
                }

                if (maxLengthOfStay > 0)
                {
                    lengthOfStays.Add(new LengthOfStay
                    {
                        MinMaxMessageType = "SetMaxLOS",
                        Time = maxLengthOfStay.ToString()
                    });
                }
                else
                {
                    lengthOfStays.Add(new LengthOfStay
                    {
                        MinMaxMessageType = "SetMaxLOS",
                        Time = "99"
                    });
                }
            }

            return lengthOfStays;
        }

        /// <summary>
        /// If no account matches this gateway's database, or Booking.com is inactive for it, the
        /// method logs a warning and returns. Callers then see a completed task, and no request is
        /// sent.
        /// </summary>
        private async Task PostToClientAsync(OTA_HotelAvailNotifRQ request)
        {
            var account = _accountGateway.GetAccounts().Where(x => x.Database == _connectionString.Database).FirstOrDefault();
            if (account == null || !account.IsBookingComActive)
            {
                _log.Warn($"Not updating availability because Booking.com integration is not activated in account for {_connectionString.Database}");
                return;
            }

            var response = await _bookingComClientProvider.GetClient().PostAsync<OTA_HotelAvailNotifRQ, OTA_HotelAvailNotifRS>(UpdateAvailabilityUri, request);
            // Errors in the parsed response are checked first: the request and errors are logged
            // as JSON, and the ShortText values, one per line, form the exception message, which
            // faults the returned task.
            if (response.ParsedResponse.Errors != null)
            {
                _log.Error("Request:\n" + JsonConvert.SerializeObject(request) + "\nErrors:\n" + JsonConvert.SerializeObject(response.ParsedResponse.Errors));
                
                throw new InvalidOperationException(
                    "BookingComUpdateAvailabilityGateway: "
                    + string.Join("\n", response.ParsedResponse.Errors.Error.Select(x => x.ShortText)));
            }

            // A response with neither Errors nor Success also counts as a failure; the request is
            // logged and an exception without a message is thrown.
            if (response.ParsedResponse.Success == null)
            {
                _log.Error("Request was unsuccessful and no errors parsed from response:\n" + JsonConvert.SerializeObject(request));
                throw new InvalidOperationException();
            }
        }

        #endregion

        #region Restrictions

        /// <summary>
        /// Sends only reset messages, one pair per distinct rate plan, over the full-sync range
        /// from now (UTC) to two years ahead. The restrictions' dates matter only in that an empty
        /// list throws before the range is replaced. Each message is rewritten to ArrivalDateBased
        /// "0", stay times "0" and all statuses Open, with open Arrival and Departure entries
        /// added.
        /// </summary>
        public Task ClearRestrictionsAsync(List<RestrictionBase> restrictions)
        {
            var availStatusMessages = new List<AvailStatusMessage>();
            var restrictionBases = restrictions.OrderBy(x => x.RatePlanCode).ThenBy(x => x.Start).ToList();

            availStatusMessages.AddRange(GetClearLOSMessages(restrictionBases, true));

            foreach(var message in availStatusMessages)
            {
                message.LengthsOfStay.ArrivalDateBased = "0";
                foreach (var length in message.LengthsOfStay.LengthOfStay)
                {
                    length.Time = "0";
                }

                foreach (var status in message.RestrictionStatus)
                {
                    status.Status = "Open";
                }
                message.RestrictionStatus.Add(new RestrictionStatus {Status = "Open", Restriction = "Arrival" });
                message.RestrictionStatus.Add(new RestrictionStatus {Status = "Open", Restriction = "Departure" });
            }

            // After the rewrite, each plan's two messages are identical and share Start and End,
            // so CombineAvailStatusMessages drops the second one as outdated. For example, two
            // plans give four messages in and two out, numbered "1" and "2".
            var combinedStatusMessages = CombineAvailStatusMessages(availStatusMessages);

            var locatorId = 1;
            foreach (var statusMessage in combinedStatusMessages)
            {
                statusMessage.LocatorID = locatorId++.ToString();
            }

            var request = new OTA_HotelAvailNotifRQ
            {
                AvailStatusMessages =
                {
                    AvailStatusMessage = combinedStatusMessages
                }
            };

            return PostToClientAsync(request);
        }

        #endregion
    }
}
