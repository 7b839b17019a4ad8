/*
 * Recomputes per-date maximum-stay overrides for reservation groups from the free gaps between
 * bookings, saves the rows that changed, and can then push prices to one channel. Handle does
 * nothing unless both the group-booking setting and the nightly max-stay setting are on. It widens
 * the requested window by MaxBookNights on both sides, groups the online accommodations by
 * reservation group, and fetches their booked periods in one call. For each group it walks every
 * day and keeps the longest free run any accommodation offers before its next arrival, then checks
 * those lengths against the group's Boekingstabel rows. All changed rows are written in one batch
 * after every group is done.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;

namespace Garrofen.Business
{
    public class SetMaxStays : IHandle<SetMaxstaysRequest>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ISettingsController _settingsController;
        private readonly IBookingPeriodController _bookingPeriodController;
        private readonly IUpdateChannelsHelper _updateChannelsHelper;
        private readonly ILog _log;

        public SetMaxStays(IUnitOfWork unitOfWork, ISettingsController settingsController, IBookingPeriodController bookingPeriodController, IUpdateChannelsHelper updateChannelsHelper)
        {
            _updateChannelsHelper = updateChannelsHelper;
            _bookingPeriodController = bookingPeriodController;
            _unitOfWork = unitOfWork;
            _settingsController = settingsController;
            _log = LogManager.GetLogger(GetType());
        }

        public void Handle(SetMaxstaysRequest message)
        {
            if (!_settingsController.GetSettings().BoekenPerGroep)
                return;
            var instellingenOnline = _settingsController.GetSettingsOnline();
            if (!instellingenOnline.SetMaxstaysNightly)
                return;
            var maxBookNights = instellingenOnline.MaxBookNights;
            // Example: with MaxBookNights 7 and no From, the window starts seven days before today
            // (UTC), so gaps that begin before the requested start are still measured.
            var from = (message.From ?? DateTime.UtcNow.Date).Date.AddDays(-maxBookNights);
            var until = (message.Until ?? DateTime.UtcNow.Date.AddYears(2)).Date.AddDays(maxBookNights);

            int? groupId = null;
            // Given an accommodation, the run is limited to its reservation group. If no
            // accommodation has that ID, groupId stays null and every grouped accommodation is
            // processed. The request's ID is replaced by the first non-deleted accommodation in
            // the group that syncs with the channel manager, when one exists.
            if (message.AccommodationId != null)
            {
                groupId = _unitOfWork.Accommodatie.FindWhere(a => a.ID == message.AccommodationId).Select(a => a.ReserveringGroepID).FirstOrDefault();
                var accoId = _unitOfWork.Accommodatie.FindWhere(a => a.ReserveringGroepID == groupId && a.IsDeleted == null && a.SyncWithChannelManager == true).Select(a => a.ID).FirstOrDefault();
                if (accoId != 0)
                {
                    message.AccommodationId = accoId;
                }
            }

            // Maps each reservation group ID to the IDs of its non-deleted, online-available
            // accommodations. With no groupId, only accommodations that have a group are included.
            var result = _unitOfWork.Accommodatie.FindWhere(a => a.IsDeleted == null && a.OnlineBeschikbaar == true && ((groupId == null && a.ReserveringGroepID != null) || (groupId != null && groupId == a.ReserveringGroepID))).
                Select(a => new { ReserveringGroepID = a.ReserveringGroepID, ID = a.ID }).GroupBy(b => b.ReserveringGroepID).ToDictionary(d => d.Key, d => d.Select(a => a.ID).ToList());
            // The end is pushed out by a further MaxBookNights so that arrivals just after the
            // window still limit the gaps near its end.
            var bookedPeriodsAll = _bookingPeriodController.GetBookedPeriodsSynced(result.SelectMany(a => a.Value).ToArray(), from, until.AddDays(maxBookNights), concatPeriods: false, getOwnBooking: true, isIcal: false);
            var aankomsttijd = _settingsController.GetSettings().Aankomsttijd ?? DateTime.MinValue;
            // When no arrival time is set, the fallback hour is 0, so every departure is moved one
            // day later.
            bookedPeriodsAll.ForEach(b => { if (b.Departure.Hour >= aankomsttijd.Hour) { b.Departure = b.Departure.AddDays(1); } });

            Dictionary<DateTime, int> foundDates = new Dictionary<DateTime, int>();
            var maxstaysToUpdate = new List<Boekingstabel>();
            foreach (var group in result)
            {
                // The day map is rebuilt per group, so values are only combined across
                // accommodations of the same group.
                foundDates = new Dictionary<DateTime, int>();
                until = (message.Until ?? DateTime.UtcNow.Date.AddYears(2)).Date.AddDays(maxBookNights);
                foreach (var item in group.Value)
                {
                    from = (message.From ?? DateTime.UtcNow.Date).Date.AddDays(-maxBookNights);
                    var acc = item;
                    var bookedPeriods = bookedPeriodsAll.Where(b => b.ObjectId == acc).OrderBy(o => o.Arrival).ToList();
                    while (from < until)
                    {
                        // Days that fall inside a booking, from arrival up to the day before
                        // departure, are skipped and get no entry from this accommodation.
                        if (bookedPeriods.Any(b => b.Departure.Date > from.Date && b.Arrival.Date <= from.Date))
                        {
                            from = from.AddDays(1);
                            continue;
                        }
                        // Despite the name, this is the first arrival after the day. If no booking
                        // follows, it is the default DateTime, dif is negative, and the day counts
                        // as unlimited.
                        var nextDeparture = bookedPeriods.Where(a => a.Arrival > from).Select(a => a.Arrival).FirstOrDefault();
                        var dif = (nextDeparture.Date - from.Date).Days;

                        if (dif > 0)
                        {
                            if (!foundDates.ContainsKey(from))
                                foundDates.Add(from, int.MinValue);
                            // The group keeps the largest gap. Example: if the next arrival is 3
                            // days away in one accommodation and 5 in another, the day is stored
                            // as 5.
                            if (foundDates[from] < dif)
                                foundDates[from] = dif;
                        }
                        else
                        {
                            if (!foundDates.ContainsKey(from))
                                foundDates.Add(from, int.MaxValue);
                            // An unlimited result for any accommodation makes the day unlimited
                            // for the whole group, overriding any gap stored earlier.
                            foundDates[from] = int.MaxValue;
                        }
                        from = from.AddDays(1);
                    }
                }
                from = (message.From ?? DateTime.UtcNow.Date).AddDays(-maxBookNights).Date;
                until = (message.Until ?? DateTime.UtcNow.Date.AddYears(2)).AddDays(maxBookNights).Date;
                // Only days whose gap is shorter than MaxBookNights need a max-stay override.
                var foundDatesArray = foundDates.Where(m => m.Value < maxBookNights).Select(m => m.Key.Date).ToArray();
                // The query also loads rows that already carry an override, so that overrides
                // which no longer apply can be cleared below.
                var bookingsToBeSet = _unitOfWork.Boekingstabel.FindWhere(b => b.Datum >= from && b.Datum < until && ((foundDatesArray.Contains(b.Datum) && b.AantalNachten == 1) || b.MaxStayOverride != null) && b.AccommodatieID != null && group.Value.Contains(b.AccommodatieID.Value)).ToList();
                var bookingsChanged = false;

                foreach (var booking in bookingsToBeSet)
                {
                    bookingsChanged = false;
                    // An override is set only when it is tighter than the row's own MaxStay, or
                    // when MaxStay is missing or 0. The row is flagged only if its value actually
                    // changes.
                    if (foundDates.ContainsKey(booking.Datum) && foundDates[booking.Datum] < maxBookNights && (foundDates[booking.Datum] < (booking.MaxStay ?? int.MaxValue) || (booking.MaxStay ?? 0) == 0))
                    {
                        bookingsChanged = booking.MaxStayOverride != foundDates[booking.Datum];
                        booking.MaxStayOverride = foundDates[booking.Datum];
                    }
                    else if (booking.MaxStayOverride != null)
                    {
                        // The row no longer qualifies, so its stale override is removed.
                        booking.MaxStayOverride = null;
                        bookingsChanged = true;
                    }
                    if (bookingsChanged)
                    {
                        maxstaysToUpdate.Add(booking);
                    }
                }
            }
            if (maxstaysToUpdate.Any())
            {
                _log.Info($"Update {maxstaysToUpdate.Count} maxstays for database {_unitOfWork.DatabaseName}");
                // On any failure the batch is retried once after 1.5 seconds. A second failure is
                // not caught.
                try
                {
                    _unitOfWork.Boekingstabel.UpdateAll(maxstaysToUpdate);
                }
                catch
                {
                    System.Threading.Thread.Sleep(1500);
                    _unitOfWork.Boekingstabel.UpdateAll(maxstaysToUpdate);
                }
            }
            if (message.AccommodationId != null)
            {
                from = (message.From ?? DateTime.UtcNow.Date).Date.AddDays(-maxBookNights);
                until = (message.Until ?? DateTime.UtcNow.Date.AddYears(2)).Date.AddDays(maxBookNights);
                // Prices are pushed only for the single, possibly replaced, accommodation, over
                // the same widened window and only to the requested channel.
                _updateChannelsHelper.UpdatePrices(from, until, message.AccommodationId.Value, message.AccommodationId.Value, new[] { message.Channel });
            }
        }
    }
}
