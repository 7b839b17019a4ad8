/*
 * Sends per-day availability for accommodations to external channel managers. One overload only
 * queues a batch of accommodation ids; the others resolve channel identifiers and a date window
 * and call Update. For each identifier, Update counts availability per day from the reservation
 * controller's data and applies channel corrections where the channel is mapped. It keeps the days
 * from today up to 17 months ahead, merges equal consecutive days into ranges, and sends them
 * through a gateway made per channel type. Each send adds a success or failure event, and a
 * failure is rethrown as one exception after the loop.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers.MoreLinq;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Events;
using Garrofen.Events.Accommodations;
using Garrofen.Gateways.Interfaces.ChannelManagers;
using Garrofen.ReserveringsProgramma.Controllers;
using Garrofen.ReserveringsProgramma.Webservices.ReserveringenWebReference;
using Garrofen.Shared;
using ServiceStack;
using ServiceStack.Logging;
using ChannelType = Garrofen.Data.Models.ChannelType;

namespace Garrofen.Business.Helpers
{
    public class UpdateAvailabilityHelper:IUpdateAvailabilityHelper
    {
        private readonly ILog _logger;
        private readonly IUnitOfWork _unitOfWork;
        private readonly IChannelManagerBatchHelper _batchHelper;
        private readonly IPublishEvent _eventPublisher;
        private readonly IUpdateAvailabilityGatewayFactory _updateAvailabilityGatewayFactory;
        /// <summary>
        /// Holds state between calls: Init must run for an identifier before NewAvailability is
        /// asked for that identifier's days.
        /// </summary>
        private readonly IChannelCorrectionHelper _channelCorrectionHelper;

        public UpdateAvailabilityHelper(IUnitOfWork unitOfWork, IChannelManagerBatchHelper batchHelper,
            IUpdateAvailabilityGatewayFactory updateAvailabilityGatewayFactory, IPublishEvent eventPublisher,
            IChannelCorrectionHelper channelCorrectionHelper)
        {
            _unitOfWork = unitOfWork;
            _batchHelper = batchHelper;
            _eventPublisher = eventPublisher;
            _updateAvailabilityGatewayFactory = updateAvailabilityGatewayFactory;
            _channelCorrectionHelper = channelCorrectionHelper;
            // The logger is keyed on the runtime type, so a subclass logs under its own name.
            _logger = LogManager.GetLogger(GetType());
        }

        public async Task UpdateAvailability(ChannelType channelType, Accommodatie accommodatie, DateTime from, DateTime until)
        {
            // Only settings for the requested channel that carry a non-empty identifier can be
            // sent; the query stays deferred and is read by Any and First.
            var accommodationChannelSettings = accommodatie.AccommodatieChannelSettings
                .Where(x => x.ChannelType == (int) channelType)
                .Where(x => x.ChannelAccommodatieIdentifier != null && x.ChannelAccommodatieIdentifier != string.Empty);

            if (!accommodationChannelSettings.Any())
            {
                return;
            }

            // Only the first matching identifier is sent, even when several settings of this
            // accommodation match the channel.
            var channelAccIds = new List<string> { accommodationChannelSettings.First().ChannelAccommodatieIdentifier};

            await Update(channelType, channelAccIds, from, until);
        }

        public async Task UpdateAvailability(ChannelType channelType)
        {
            // Only the ids are queued here; the batch helper decides when the work runs.
            int[] accIds = await GetAccommodationIds(channelType);

            await _batchHelper.QueueBatchAsync(channelType, UpdateType.Availability, accIds);
        }

        public async Task UpdateAvailability(ChannelType channelType, int[] accIds)
        {
            // The window spans all non-deleted price periods, clamped so it never starts before
            // today (UTC).
            var from = await GetFromDate();

            var until = await GetUntilDate();
            IEnumerable<string> channelAccIds = await GetChannelAccIds(channelType, accIds);

            await Update(channelType, channelAccIds, from, until);
        }

        private async Task Update(ChannelType channelType, IEnumerable<string> channelAccIds, DateTime from,
            DateTime until)
        {
            var exceptionMessage = "";
            var exceptionOccurred = false;

            // Stays null for channel types without a mapping, which skips the correction step for
            // them.
            Channel? hotelierIoChannel = null;

            switch (channelType)
            {
                case ChannelType.HotelierIo:
                    hotelierIoChannel = Channel.NrHotelierIo;
                    break;
                case ChannelType.Atraveo:
                    hotelierIoChannel = Channel.NrAtraveo;
                    break;
                case ChannelType.Airbnb:
                    hotelierIoChannel = Channel.NrAirbnb;
                    break;
                case ChannelType.Etraveli:
                    hotelierIoChannel = Channel.NrEtraveli;
                    break;
            }

            foreach (var channelAccId in channelAccIds)
            {
                // Each item from GetAllotment still covers a single day (Start equals End), which
                // the per-day correction below relies on.
                var (accId, allotmentItems) = await GetAllotment(channelAccId, channelType, from, until);
                var list = allotmentItems.ToList();

                if (hotelierIoChannel.HasValue)
                {
                    _channelCorrectionHelper.Init(hotelierIoChannel.Value, channelAccId, from, until);
                    // Availability is a string, so it is parsed, corrected for that day and
                    // written back into the same item.
                    list.ForEach(a => a.Availability = _channelCorrectionHelper.NewAvailability(a.Start, int.Parse(a.Availability)).ToString());
                }

                if (list.Count() > 0)
                {
                    // Keeps days from today (local time) up to the date 17 months ahead. For
                    // example, when it is 10 March, this covers 10 March through 10 August of the
                    // next year.
                    var futureAllotment = list.Where(x => x.Start.Date >= DateTime.Now.Date &&
                                                          x.Start <= DateTime.Now.AddMonths(17).Date);
                    
                    if (futureAllotment.Count() == 0)
                    {
                        _logger.Info($"Allotment was in the past, nothing to be sent to channel");
                        return;
                    }
                    
                    var allotment = CombineAllotment(futureAllotment.ToList());

                    if (channelType != ChannelType.Atraveo && channelType != ChannelType.Etraveli)
                    {
                        // The JSV text is split into parts, and each part is logged with its
                        // index, so that a long allotment does not end up in one log entry.
                        var content = allotment.ToList().ToJsv().Split(30000).ToArray();
                        for (int i = 0; i < content.Count(); i++)
                            _logger.Info(
                                $"Sending allotment to channel {channelType.GetDisplayName()} with accommodation identifier {channelAccId} ({i}): {content[i]}");
                    }

                    // The two enums are converted by numeric value, so their members must keep the
                    // same values.
                    var channelType2 = (Garrofen.Gateways.Interfaces.ChannelManagers.ChannelType) channelType;
                    IUpdateAvailabilityGateway gateway = _updateAvailabilityGatewayFactory.Create(channelType2);
                    try
                    {
                        await gateway.SendAllotmentAsync(allotment);
                        _eventPublisher.Add(AvailabilitySyncCompleted.CreateSucceeded(accId, (int) channelType));
                        continue;
                    }
                    catch (Exception e)
                    {
                        exceptionOccurred = true;
                        // Only the last failure's message is kept for the exception thrown after
                        // the loop; every failure still gets its own event.
                        exceptionMessage = e.Message;
                        _eventPublisher.Add(AvailabilitySyncCompleted.CreateFailed(accId, (int) channelType, e.Message));
                        continue;
                    }
                }

                exceptionOccurred = false;
                exceptionMessage = $"No allotment for channel {channelType.GetDisplayName()} with accommodation identifier {channelAccId} ";
                _logger.Warn(exceptionMessage);
            }

            if (exceptionOccurred)
            {
                // Thrown after the loop, so the identifiers that remain are still sent after a
                // failure.
                throw new InvalidOperationException(
                    $"Sending availability failed for one or more accommodations. Database: {_unitOfWork.DatabaseName}. Channel: {channelType}. Message: {exceptionMessage}");
            }
        }

        /// <summary>
        /// Merges days into ranges. After sorting by Start, an item extends the current group when
        /// its Availability and Id match and it starts the day after the group ends. For example,
        /// 1, 2 and 3 Jan with "2", "2", "0" give 1–2 Jan "2" and 3 Jan "0". The first item of each
        /// run is changed in place and reused as the group.
        /// </summary>
        private List<AllotmentBase> CombineAllotment(List<AllotmentBase> dirtyList)
        {
            var allotemendItems = new List<AllotmentBase>();

            dirtyList.Sort(Comparer<AllotmentBase>.Create((a, b) => a.Start.CompareTo(b.Start)));

            AllotmentBase group = null;

            foreach (var src in dirtyList)
            {
                if (group?.Availability == src.Availability)
                {
                    if (group.End.AddDays(1) == src.Start && src.Id == group.Id)
                    {
                        group.End = src.End;
                        continue;
                    }
                }

                group = src;
                allotemendItems.Add(group);
            }

            return allotemendItems;
        }

        private async Task<DateTime> GetFromDate()
        {
            // IsDeleted being null marks a price as not deleted.
            var dateOfFirstPrice = await _unitOfWork.PrijsPeriode
                .IncludeOptimized(x => x.Prijs)
                .Where(x => x.Prijs.IsDeleted == null)
                .MinAsync(p => p.Vanaf);

            return dateOfFirstPrice.Date < DateTime.UtcNow.Date ? DateTime.UtcNow.Date : dateOfFirstPrice.Date;
        }

        private async Task<DateTime> GetUntilDate()
        {
            var until = await _unitOfWork.PrijsPeriode
                .IncludeOptimized(x => x.Prijs)
                .Where(x => x.Prijs.IsDeleted == null)
                .MaxAsync(p => p.Tot);

            // The day is removed here and added back in GetAllotment, where the upper bound is
            // exclusive. A last Tot of 1 Oct gives until 30 Sep, so days up to 30 Sep are counted.
            until = until.AddDays(-1);

            return until.Date;
        }

        private async Task<int[]> GetAccommodationIds(ChannelType channelType)
        {
            // Returns each non-deleted accommodation once, even when it has several settings for
            // the channel.
            var accIds = await _unitOfWork.AccommodatieChannelSetting.IncludeOptimized(x => x.Accommodatie)
                .Where(s => s.Accommodatie.IsDeleted == null &&
                            (ChannelType) s.ChannelType == channelType &&
                            (s.ChannelAccommodatieIdentifier != null && s.ChannelAccommodatieIdentifier != string.Empty))
                .Select(s => s.AccommodatieID)
                .Distinct()
                .ToArrayAsync();

            return accIds;
        }

        private async Task<IEnumerable<string>> GetChannelAccIds(ChannelType channelType, int[] accIds)
        {
            // Gives the distinct channel identifiers for the given accommodations. Ids without a
            // usable setting for this channel add nothing.
            var res = await _unitOfWork.AccommodatieChannelSetting.IncludeOptimized(x => x.Accommodatie)
                .Where(s => s.Accommodatie.IsDeleted == null &&
                            (ChannelType) s.ChannelType == channelType &&
                            (s.ChannelAccommodatieIdentifier != null && s.ChannelAccommodatieIdentifier != string.Empty) &&
                            accIds.Contains(s.AccommodatieID))
                .Select(s => s.ChannelAccommodatieIdentifier)
                .Distinct()
                .ToListAsync();

            return res;
        }

        private async Task<(int, IEnumerable<AllotmentBase>)> GetAllotment(string channelAccId, ChannelType channelType, DateTime from, DateTime until)
        {
            var beschikbaarheidItems = await GetBeschikbaarHeidItems(channelAccId, channelType, from, until.AddDays(1));

            var allotment = GetChangedAllotments(from, until.AddDays(1), beschikbaarheidItems);

            // The accommodation id comes from the earliest-dated item, because the items are
            // sorted by date. If there are no items it is 0.
            var accId = beschikbaarheidItems.FirstOrDefault()?.Accommodatie ?? 0;

            return (accId, allotment.Select(c => new AllotmentBase()
            {
                Id = channelAccId,
                Start = c.Key,
                End = c.Key,
                Availability = Math.Max(0, c.Value).ToString()
            }));
        }

        private async Task<List<Beschikbaarheid>> GetBeschikbaarHeidItems(string channelAccId,
            ChannelType channelType, DateTime from, DateTime until)
        {
            // One identifier can be linked to several non-deleted accommodations, and their
            // availability items are pooled.
            var accommodations = await _unitOfWork.AccommodatieChannelSetting
                .IncludeOptimized(acs => acs.Accommodatie)
                .Where(acs => channelAccId == acs.ChannelAccommodatieIdentifier)
                .Select(acs => acs.Accommodatie)
                .Where(a => a.IsDeleted == null)
                .ToListAsync();

            var beschikbaarheidItems = new List<Beschikbaarheid>();

            foreach (var accommodation in accommodations)
            {
                if (!accommodation.OnlineBeschikbaar)
                {
                    // An accommodation that is not bookable online still gets synced, but a
                    // warning event is added for it.
                    _eventPublisher.Add(AvailabilitySyncCompleted.CreateWarning(accommodation.ID, (int)channelType, "Synchronisatie voor accommodatie die niet online boekbaar is"));
                }
                beschikbaarheidItems.AddRange(ReserveringLijstController.GetBeschikbaarheid(accommodation, from, until, _unitOfWork));
            }

            // Sorting by date keeps the earliest item first, which GetAllotment uses to pick the
            // accommodation id.
            beschikbaarheidItems.Sort((a, b) => DateTime.Compare(a.Datum, b.Datum));

            return beschikbaarheidItems;
        }

        /// <summary>
        /// Counts, per date in [from, until), the items whose Beschikbaar is 0, 1 or 4. An item
        /// with IsFout sets that date to -1, and the date then stays at -1. For example, items 0, 4
        /// and 2 on one date give 2. Dates are keyed on the full DateTime value, while the range
        /// check compares only the date part.
        /// </summary>
        private static Dictionary<DateTime, int> GetChangedAllotments(DateTime from, DateTime until, List<Beschikbaarheid> beschikbaarheidItems)
        {
            var changedAlloments = new Dictionary<DateTime, int>();

            foreach (var item in beschikbaarheidItems)
            {
                if (item.Datum.Date < @from.Date || item.Datum.Date >= until.Date)
                    continue;

                if (!changedAlloments.ContainsKey(item.Datum))
                {
                    changedAlloments.Add(item.Datum, 0);
                }

                if (item.IsFout)
                {
                    changedAlloments[item.Datum] = -1;
                }
                else if (changedAlloments[item.Datum] > -1)
                {
                    if (item.Beschikbaar == 0 || item.Beschikbaar == 1 || item.Beschikbaar == 4)
                    {
                        changedAlloments[item.Datum]++;
                    }
                }
            }

            return changedAlloments;
        }
    }
}
