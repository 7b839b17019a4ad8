/*
 * Imports external iCal calendars as blocking periods for accommodations. For each non-deleted
 * accommodation with a comma-separated list of calendar URLs, the handler loads its existing
 * blocks and its booked periods for the next two years. It then downloads each URL and turns each
 * event in that window into an AccommodatieBlokkering, unless an identical block exists or the
 * event lies wholly inside a booked period. A failing URL is logged and skipped so the rest still
 * run. After one commit, availability is recalculated and pushed to the channels for each new
 * block.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Net;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Ical.Net;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class ImportReservationsFromIcalRequestHandler : IHandleAsync<ImportReservationsFromIcalRequest>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly IPriceController _priceController;
        private readonly ISettingsController _settingsController;
        private readonly ILog _logger;
        private readonly IBookingPeriodController _bookingperiods;
        private readonly IUpdateChannelsHelper _updateChannels;

        public ImportReservationsFromIcalRequestHandler(IUnitOfWork unitOfWork, IBookingPeriodController bookingperiods, IPriceController priceController, IUpdateChannelsHelper updateChannels, ISettingsController settingsController)
        {
            _updateChannels = updateChannels;

            _unitOfWork = unitOfWork;
            _bookingperiods = bookingperiods;
            _priceController = priceController;
            _settingsController = settingsController;
            _logger = LogManager.GetLogger(GetType());
        }

        public async Task Handle(ImportReservationsFromIcalRequest message)
        {
            // A cheap untracked existence check, so that when no accommodation has calendars the
            // heavier load with blocks below is skipped and nothing is committed.
            var hasImports = await _unitOfWork.Accommodatie.AsNoTracking().Where(a => a.ICalCalendars != null && a.ICalCalendars != String.Empty && a.IsDeleted == null).Select(a => a.ID).AnyAsync();

            if (!hasImports)
            {
                return;
            }

            // Blocks are included because the duplicate check reads item.AccommodatieBlokkering in
            // memory. New blocks are added to that same collection, so an event repeated by a
            // second URL in this run is also treated as a duplicate.
            var accs = await _unitOfWork.Accommodatie.IncludeOptimizedByPath("AccommodatieBlokkering").Where(a => a.ICalCalendars != null && a.ICalCalendars != String.Empty && a.IsDeleted == null).ToListAsync();
            // Holds every block added in this run; it is read only after the commit to refresh
            // availability.
            var itemsToUpdate = new List<AccommodatieBlokkering>();

            foreach (var item in accs)
            {
                // Booked periods from today up to two years ahead, the same window the event
                // filter below uses.
                var bookedPeriodsAndService = await _bookingperiods.GetBookedPeriods(item.ID, System.DateTime.Now.Date, System.DateTime.Now.AddYears(2), true, false, false, false, false);
                var bookedPeriods = bookedPeriodsAndService;
                var icalUrls = item.ICalCalendars.Split(',');
                foreach (var icalUrl in icalUrls)
                {
                    try
                    {
                        // Anything that is not an absolute http or https URL throws here. The
                        // catch below logs it, and only this URL is skipped.
                        if (!Uri.TryCreate(icalUrl, UriKind.Absolute, out var icalUri) || (icalUri.Scheme != Uri.UriSchemeHttp && icalUri.Scheme != Uri.UriSchemeHttps))
                        {
                            throw new ArgumentException("Ical calendar url must be an absolute http or https url.");
                        }

                        const SecurityProtocolType GarrofenProtocols = SecurityProtocolType.Tls12 | SecurityProtocolType.Tls11 | SecurityProtocolType.Tls;
                        // ServicePointManager is static, so this sets the allowed protocols for
                        // every later connection in the process, not just this download.
                        ServicePointManager.SecurityProtocol = GarrofenProtocols;
                        using (var wc = new WebClient())
                        {
                            wc.Headers.Add("user-agent", "Mozilla/5.0");
                            // The whole response is held in memory and then parsed from a
                            // MemoryStream.
                            byte[] data = wc.DownloadData(icalUri);
                            using (var stream = new System.IO.MemoryStream(data))
                            {
                                var calendars = CalendarCollection.Load(stream);
                                foreach (var calendar in calendars)
                                {
                                    foreach (var calendarEvent in calendar.Events)
                                    {
                                        // Keeps events that overlap today through two years ahead:
                                        // the event starts no later than two years from now and
                                        // ends today or later.
                                        if (calendarEvent.Start.Date <= System.DateTime.Now.AddYears(2) && calendarEvent.End.Date >= System.DateTime.Now.Date)
                                        {
                                            // The event end is treated as exclusive, so TotEnMet
                                            // is the day before. For example, an event from the
                                            // 10th to the 13th becomes a block from the 10th
                                            // through the 12th. Reden keeps at most the first 200
                                            // characters of the URL.
                                            var blokkering = new AccommodatieBlokkering()
                                            {
                                                Vanaf = calendarEvent.Start.Date.Date,
                                                TotEnMet = calendarEvent.End.Date.Date.AddDays(-1),
                                                Accommodatie = item.ID,
                                                MetTijd = false,
                                                Reden = "Import from " + icalUrl.Substring(0, Math.Min(200, icalUrl.Length)),
                                                Accommodatie1 = item
                                            };

                                            // Duplicates match on accommodation, start and end
                                            // only; Reden is not compared, so the same period from
                                            // two URLs is stored once.
                                            if (!item.AccommodatieBlokkering.Any(b => b.Accommodatie == blokkering.Accommodatie && b.Vanaf == blokkering.Vanaf && b.TotEnMet == blokkering.TotEnMet))
                                            {
                                                // Een bookedperiod checken levert soms problemen op in het geval er periodes worden geimport waarvan de duur 0 is.
                                                // Op dat soort periodes wordt geen overlap gevonden, waardoor de reservering niet wordt aangemaakt. Dit terwijl er wel sprake is van beschikbaarheid.
                                                // Daarom nu het aanpassen van de beschikbaarheid ook met controle op datum.
                                                // Hierdoor zouden deze problemen opgelost moeten zijn.
                                                var overlappingPeriod = bookedPeriods.Where(b => calendarEvent.Start.Date.Date < b.Departure.Date && b.Arrival.Date < calendarEvent.End.Date.Date).FirstOrDefault();
                                                // The overlap test above uses strict comparisons.
                                                // With a booking arriving on the 10th and departing
                                                // on the 15th, an event from the 15th to the 17th
                                                // does not overlap, because 15 < 15 is false.
                                                if (overlappingPeriod == null)
                                                {
                                                    // The block goes to three places: the run list, the
                                                    // in-memory collection used for duplicate checks,
                                                    // and the unit of work for saving.
                                                    itemsToUpdate.Add(blokkering);
                                                    item.AccommodatieBlokkering.Add(blokkering);
                                                    _unitOfWork.AccommodatieBlokkering.Add(blokkering);
                                                    _unitOfWork.Accommodatie.Update(item);
                                                }
                                                else
                                                {
                                                    // Only the first overlapping booking is checked. An
                                                    // event fully inside it (booking 10–15, event 11–14)
                                                    // adds nothing. A partial overlap (event 8–12) falls
                                                    // through and still creates a block.
                                                    if (calendarEvent.Start.Date.Date >= overlappingPeriod.Arrival.Date && calendarEvent.End.Date.Date <= overlappingPeriod.Departure.Date)
                                                    {
                                                        continue;
                                                    }
                                                    else
                                                    {
                                                        itemsToUpdate.Add(blokkering);
                                                        item.AccommodatieBlokkering.Add(blokkering);
                                                        _unitOfWork.AccommodatieBlokkering.Add(blokkering);
                                                        _unitOfWork.Accommodatie.Update(item);
                                                    }
                                                }
                                            }

                                        }
                                    }
                                }
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        // Logs the URL and the configured name, then the loop continues with the
                        // next URL.
                        _logger.Fatal("Fout bij importeren ical calendar " + icalUrl + " voor " + _settingsController.GetSettings().Naam, ex);
                    }
                }
            }


            // hier dus alleen commiten, de logica om de periodes te bepalen gebeurt met de gebruikte bookedperiodcontroller. 
            // Zie verplaatsing etc. kolom IsExternalBlock in PerioType enum in bookingperiodcontroller
            await _unitOfWork.CommitAsync();

            // Update availability
            foreach (var item in itemsToUpdate)
            {
                // Passing TotEnMet plus one day turns the inclusive end back into an exclusive
                // one, so block 10–12 refreshes the 10th up to the 13th.
                _priceController.UpdateAvailability(item.Accommodatie, item.Vanaf, item.TotEnMet.AddDays(1));

                // Pushes the same range to the channels as a block update; this runs after the
                // commit, so the stored blocks are already saved.
                await _updateChannels.UpdateAvailabilityAsync(item.Vanaf, item.TotEnMet.AddDays(1), item.Accommodatie, item.Accommodatie, UpdateType.Block);

            }

        }
    }
}
