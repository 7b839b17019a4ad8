/*
 * Pushes local reservations to the Keyplan service and pulls accommodation availability back from
 * it, as a handler for SyncKeyplanRequest. Handle loads the first Instelling and
 * InstellingenOnline rows. When Keyplan sync is enabled and has credentials, it fetches Keyplan's
 * objects and products and walks the reservations returned for the last sync time, deleting,
 * creating or updating their remote bookings one accommodation line at a time. CreateReservation
 * builds each remote booking from a reservation line, converting local times to UTC and mapping
 * extra-cost lines to products. Afterwards the last-sync timestamp and each accommodation's
 * availability are updated from Keyplan data, and everything is committed once at the end.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Net.Http;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Events;
using Garrofen.Events.Accommodations;
using Garrofen.Keyplan;
using static Garrofen.Keyplan.KeyplanHelper;
using Garrofen.Messaging.Interfaces;
using Garrofen.Models;
using ServiceStack;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// The one unit of work is shared by every query and update in Handle, so the single commit at
    /// its end persists reservation, Instelling and accommodation changes together.
    /// </summary>
    public class SyncKeyplanRequestHandler : IHandleAsync<SyncKeyplanRequest>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ILog _logger;
        private readonly IReservationController _reserveringController;
        private readonly IPublishEvent _eventPublisher;
        private readonly HttpClient _httpclient;

        public SyncKeyplanRequestHandler(IUnitOfWork unitOfWork, IReservationController reserveringController,
            IProvideHttpClient httpclient, IPublishEvent eventPublisher)
        {
            // The client is requested as HttpClientType.Keyplan once and reused for every Keyplan
            // call this instance makes.
            _httpclient = httpclient.GetClient(HttpClientType.Keyplan);
            _unitOfWork = unitOfWork;
            _reserveringController = reserveringController;
            _eventPublisher = eventPublisher;
            _logger = LogManager.GetLogger(GetType());
        }

        /// <summary>
        /// Runs one sync pass. Nothing happens, not even the availability update, unless
        /// EnableKeyplanSync is set and the username, password and company id are all non-blank.
        /// Failures for a single reservation are caught inside the loop, so one bad reservation
        /// does not stop the others.
        /// </summary>
        public async Task Handle(SyncKeyplanRequest message)
        {
            // Taken before any remote call; this is the value later written to LastSyncKeyplan.
            var dtstarted = DateTime.UtcNow;
            // Set whenever something changed that needs saving; the commit at the end runs only
            // when it is true.
            var hasexecuted = false;
            // Set when a reservation fails in a way that gets reported; it decides whether
            // LastSyncKeyplan moves forward normally.
            var keyplanhasproblems = false;
            var instelling = await _unitOfWork.Instelling.AsNoTracking().FirstOrDefaultAsync();
            var instellingenOnline = await _unitOfWork.InstellingenOnline.AsNoTracking().FirstOrDefaultAsync();
            if (instelling.EnableKeyplanSync && !string.IsNullOrWhiteSpace(instelling.KeyplanUsername) &&
                !string.IsNullOrWhiteSpace(instelling.KeyplanPassword) &&
                !string.IsNullOrWhiteSpace(instelling.KeyplanCompanyId))
            {
                var client = await KeyplanHelper.GetKeyplanClient(instelling, _httpclient);
                // The Keyplan object list is used twice: to skip reservation lines whose
                // accommodation Keyplan does not know, and to update local availability at the
                // end.
                var bungalows = await KeyplanHelper.GetObjectAvailability(client);
                // Product ids known to Keyplan; V2 bookings only include products whose id is in
                // this list.
                var existingproducts = await KeyplanHelper.GetProducts(client);
                // The reservation controller chooses the reservations from the last sync time; the
                // loop below changes and saves these same objects.
                var reserveringen =
                    _reserveringController.CurrentReservationsAndArrivals(instelling.LastSyncKeyplan);

                if (reserveringen.Count > 0)
                {
                    var bronIds = reserveringen.Select(b => b.ID).ToList();
                    // Gets the extra-cost lines of other reservations whose BronReserveringID
                    // points at one of the reservations being synced, limited to rows that are not
                    // deleted and have Status 10. Each line is paired with that BronReserveringID
                    // so it can be sent back to its source reservation below.
                    var extraregels = await (from r in _unitOfWork.Reservering.FindAll()
                            join rr in _unitOfWork.ReserveringRegel.FindAll() on r.ID equals rr.Reservering
                            where r.IsDeleted == null && r.Status == 10 &&
                                  r.BronReserveringID != null && bronIds.Contains(r.BronReserveringID.Value) &&
                                  rr.RegelSoort == RegelSoort.ExtraKosten
                            select new {rr, r.BronReserveringID})
                        .ToListAsync();

                    // The ExtraKosten rows for all those lines are fetched in one query instead of
                    // once per line.
                    var extracostids = extraregels.Select(r => r.rr).Select(r => r.Extrakosten).ToList();
                    var extracosten = await _unitOfWork.ExtraKosten
                        .FindWhere(c => extracostids.Contains(c.ID))
                        .ToListAsync();
                    hasexecuted = true;

                    foreach (var reservering in reserveringen)
                    {
                        var regelsforthisreservation =
                            extraregels.Where(r => r.BronReserveringID == reservering.ID).Select(r => r.rr).ToList();

                        // CreateReservation reads ExtraKosten1.KostenSoortTD on these lines, so
                        // each line gets its ExtraKosten row from the batch above; a line whose
                        // row was not found gets null.
                        foreach (var line in regelsforthisreservation)
                            line.ExtraKosten1 =
                                extracosten.Where(c => c.ID == line.Extrakosten).FirstOrDefault();

                        // A reservation in any status in this set is removed from Keyplan just
                        // like a deleted one.
                        var illegaleReservationStatuses = new[]
                        {
                            ReserveringStatus.OptionToDeparture
                        };

                        try
                        {
                            // A non-blank KeyplanId means this reservation was synced before, so
                            // its remote side is reconciled; otherwise it is handled as new in the
                            // else branch.
                            if (!string.IsNullOrWhiteSpace(reservering.KeyplanId))
                            {
                                // Deleted or disallowed reservations are removed remotely by
                                // reference, and a failed delete is ignored. The continue skips
                                // the KeyplanId update and the success event at the end of the try
                                // block.
                                if (reservering.IsDeleted != null ||
                                    illegaleReservationStatuses.Contains((ReserveringStatus) reservering.Status))
                                {
                                    try
                                    {
                                        await KeyplanHelper.DeleteReservationByReference(client,
                                            reservering.Reserveringnummer.ToString());
                                    }
                                    catch (Exception)
                                    {
                                        //does not exist
                                    }

                                    continue;
                                }

                                // If the lookup fails, the reservation counts as having no remote
                                // bookings, so every eligible line is posted as new below.
                                var existingReservations = new List<KeyPlanReservation>();
                                try
                                {
                                    existingReservations = await KeyplanHelper.GetReservations(client,
                                        reservering.Reserveringnummer.ToString());
                                }
                                catch
                                {
                                    //does not exist
                                }

                                // Both sequences are lazy and are evaluated again each time they
                                // are enumerated below.
                                var existingBungalows = existingReservations.Select(r => r.bungalow_reference);

                                var bungalowsForThisReservation = reservering.ReserveringRegel
                                    .Where(r => r.Accommodatie != null).Select(r => r.Accommodatie.Value);

                                // Remote bookings for bungalows that no longer appear on any local
                                // line are deleted. References are parsed as integers to compare
                                // with accommodation ids; a non-numeric reference throws into the
                                // per-reservation catch.
                                foreach (var bungalow in existingBungalows)
                                {
                                    if (bungalowsForThisReservation.Contains(int.Parse(bungalow)))
                                        continue;

                                    await KeyplanHelper.DeleteReservationByReferenceAndBungalow(client,
                                        reservering.Reserveringnummer.ToString(), bungalow);
                                }

                                foreach (var regel in reservering.ReserveringRegel)
                                {
                                    // Only accommodation lines that are not hidden on print, and
                                    // whose accommodation exists in Keyplan's object list, become
                                    // remote bookings; one booking is sent for each such line.
                                    if (regel.Accommodatie == null || !bungalows.Any(a =>
                                            a.reference == regel.Accommodatie.Value.ToString()))
                                        continue;
                                    if (regel.HideOnPrint || regel.RegelSoort != RegelSoort.Accommodatie)
                                        continue;

                                    var keyplanreservation = CreateReservation(reservering, regel,
                                        regelsforthisreservation,
                                        instelling,
                                        instellingenOnline, existingproducts);

                                    // A bungalow already booked remotely is updated with PUT,
                                    // falling back to POST on any failure; a bungalow with no
                                    // remote booking is posted.
                                    if (existingBungalows.Contains(regel.Accommodatie.Value.ToString()))
                                    {
                                        try
                                        {
                                            await KeyplanHelper.PutReservation(client, keyplanreservation);
                                        }
                                        catch (Exception e)
                                        {
                                            await KeyplanHelper.PostReservation(client, keyplanreservation);
                                        }
                                    }
                                    else
                                    {
                                        await KeyplanHelper.PostReservation(client, keyplanreservation);
                                    }
                                }
                            }
                            else
                            {
                                // No KeyplanId yet: the remote side is first checked by
                                // reservation number, and a failed lookup counts as no bookings.
                                List<KeyPlanReservation> existingReservations;
                                try
                                {
                                    existingReservations = await KeyplanHelper.GetReservations(client,
                                        reservering.Reserveringnummer.ToString());
                                }
                                catch
                                {
                                    //not exists
                                    existingReservations = new List<KeyPlanReservation>();
                                }

                                // Taken when nothing exists remotely and the reservation is
                                // deleted, or whenever its status is in the disallowed set. The
                                // reservation is only marked as synced by setting KeyplanId to its
                                // number, with no remote call and no success event.
                                if (existingReservations.Count == 0 && reservering.IsDeleted != null ||
                                    illegaleReservationStatuses.Contains((ReserveringStatus) reservering.Status))
                                {
                                    reservering.KeyplanId = reservering.Reserveringnummer.ToString();
                                    _unitOfWork.Reservering.UpdateWithoutDateTime(reservering);
                                    continue;
                                }
                                else
                                {
                                    // Reached when the reservation is deleted but Keyplan still
                                    // holds bookings under its number. They are deleted, with
                                    // failures ignored, and the reservation is marked as synced.
                                    if (reservering.IsDeleted != null ||
                                        illegaleReservationStatuses.Contains((ReserveringStatus) reservering.Status))
                                    {
                                        try
                                        {
                                            await KeyplanHelper.DeleteReservationByReference(client,
                                                reservering.Reserveringnummer.ToString());
                                        }
                                        catch (Exception e2)
                                        {
                                            //not exists
                                        }

                                        reservering.KeyplanId = reservering.Reserveringnummer.ToString();
                                        _unitOfWork.Reservering.UpdateWithoutDateTime(reservering);
                                        continue;
                                    }
                                    else
                                    {
                                        // Uses the same line filter as the reconcile branch above:
                                        // not hidden, of accommodation type, and known to Keyplan.
                                        foreach (var regel in reservering.ReserveringRegel)
                                        {
                                            if (regel.Accommodatie == null || !bungalows.Any(a =>
                                                    a.reference == regel.Accommodatie.Value.ToString()))
                                                continue;
                                            if (regel.HideOnPrint || regel.RegelSoort != RegelSoort.Accommodatie)
                                                continue;

                                            var keyplanreservation = CreateReservation(reservering, regel,
                                                regelsforthisreservation,
                                                instelling,
                                                instellingenOnline, existingproducts);
                                            // The remote booking for this line's bungalow, matched
                                            // on bungalow_reference, decides between POST and PUT.
                                            var existingreservation = existingReservations.Where(r =>
                                                r.bungalow_reference == regel.Accommodatie.Value.ToString()).FirstOrDefault();
                                            if (existingreservation == null)
                                            {
                                                try
                                                {
                                                    await KeyplanHelper.PostReservation(client, keyplanreservation);
                                                }
                                                catch (WebServiceException ex)
                                                {
                                                    // A POST rejected because the object is already
                                                    // booked in this period is retried once, after
                                                    // clearing conflicting bookings. A
                                                    // WebServiceException without that message text is
                                                    // not rethrown from this catch.
                                                    if (ex.ResponseBody.Contains("Object already booked in this period"))
                                                    {
                                                        // Conflicts are local reservations on the same
                                                        // accommodation that are deleted or in
                                                        // OptionToDeparture and overlap this stay. Two stays
                                                        // overlap when each starts before the other ends:
                                                        // for example, days 1 to 8 and days 5 to 12 overlap
                                                        // because 1 < 12 and 5 < 8. Their KeyplanIds are
                                                        // deleted remotely with failures ignored, then the
                                                        // POST is retried and its failure is also ignored.
                                                        var oldReservationsForThisBungalow = _unitOfWork
                                                            .Reservering.FindAll().Join(_unitOfWork.ReserveringRegel
                                                                    .FindAll(),
                                                                r => r.ID,
                                                                rr => rr.Reservering, (r, rr) => new {r, rr})
                                                            .Where(h =>
                                                                h.rr.Accommodatie == regel.Accommodatie &&
                                                                (h.r.IsDeleted != null ||
                                                                 h.r.Status == (int) ReserveringStatus.OptionToDeparture) &&
                                                                (h.r.Aankomstdatum < reservering.Vertrekdatum &&
                                                                 reservering.Aankomstdatum < h.r.Vertrekdatum))
                                                            .Select(h => h.r.KeyplanId).ToList();

                                                        foreach (var reafid in oldReservationsForThisBungalow)
                                                        {
                                                            try
                                                            {
                                                                await KeyplanHelper.DeleteReservationByReference(client,
                                                                    reafid);
                                                            }
                                                            catch
                                                            {
                                                                //ignore
                                                            }
                                                        }

                                                        try
                                                        {
                                                            await KeyplanHelper.PostReservation(client,
                                                                keyplanreservation);
                                                        }
                                                        catch
                                                        {
                                                            //ignore
                                                        }
                                                    }
                                                }
                                                catch (Exception e2)
                                                {
                                                    // Any other exception from the POST falls back to
                                                    // PUT, and a PUT failure goes on to the
                                                    // per-reservation catch.
                                                    await KeyplanHelper.PutReservation(client, keyplanreservation);
                                                }
                                            }
                                            else if (keyplanreservation != existingreservation)
                                            {
                                                // Sent when the != check reports a difference from
                                                // the remote booking, with PUT first and POST if
                                                // that fails.
                                                try
                                                {
                                                    await KeyplanHelper.PutReservation(client, keyplanreservation);
                                                }
                                                catch (Exception e)
                                                {
                                                    await KeyplanHelper.PostReservation(client, keyplanreservation);
                                                }
                                            }
                                        }
                                    }
                                }
                            }

                            // Reached when every step for this reservation succeeded or was caught
                            // inside. Setting KeyplanId to the reservation number marks it as
                            // synced, so the next run takes the reconcile branch above.
                            reservering.KeyplanId = reservering.Reserveringnummer.ToString();
                            _unitOfWork.Reservering.UpdateWithoutDateTime(reservering);
                            _eventPublisher.Send(AccessSyncCompleted.CreateSucceeded(reservering.Reserveringnummer.Value,
                                "keyplan", "", "finished"));
                        }
                        catch (WebServiceException e)
                        {
                            // Keyplan's invalid-data error naming bungalow_reference is passed
                            // over with no log, no event and no problem flag. Any other web
                            // service error is logged, reported as a failed sync event carrying
                            // the response body, and stops the normal LastSyncKeyplan advance.
                            if (!e.ResponseBody.Contains(
                                    "{\"status\":\"error\",\"message\":\"Invalid or missing data\",\"data\":{\"bungalow_reference\""))
                            {
                                _logger.Fatal(e.Message, e);
                                _eventPublisher.Send(AccessSyncCompleted.CreateFailed(reservering.Reserveringnummer.Value,
                                    "keyplan", e.ResponseBody));
                                keyplanhasproblems = true;
                            }
                        }
                        catch (Exception e)
                        {
                            // Other exceptions are reported only when they have an inner exception
                            // whose message lacks that same error text; exceptions without an
                            // inner exception are dropped silently.
                            if (e.InnerException != null && !e.InnerException.Message.Contains(
                                    "{\"status\":\"error\",\"message\":\"Invalid or missing data\",\"data\":{\"bungalow_reference\""))
                            {
                                _logger.Fatal(e.Message, e);
                                _eventPublisher.Send(AccessSyncCompleted.CreateFailed(reservering.Reserveringnummer.Value,
                                    "keyplan", e.InnerException.Message));
                                keyplanhasproblems = true;
                            }
                        }
                    }

                    // With no reported problems, the last-sync time moves forward to the start of
                    // this pass.
                    if (!keyplanhasproblems)
                        instelling.LastSyncKeyplan = dtstarted;
                    else
                    {
                        // After problems, the timestamp still moves forward once it is more than
                        // 60 minutes old, so failing reservations do not hold it back for good.
                        // Example: stored 10:00 and this pass started 11:05, so 11:00 < 11:05 and
                        // it becomes 11:05; if the pass started 10:30, 11:00 is not earlier and
                        // 10:00 stays. A null stored value counts as DateTime.MinValue and is
                        // always replaced.
                        if (instelling.LastSyncKeyplan.GetValueOrDefault(DateTime.MinValue).AddMinutes(60) < dtstarted)
                            instelling.LastSyncKeyplan = dtstarted;
                    }

                    hasexecuted = true;
                    // Only reached when there were reservations; an empty list leaves
                    // LastSyncKeyplan untouched.
                    _unitOfWork.Instelling.UpdateWithoutDateTime(instelling);
                }

                // Availability is pulled from Keyplan for every non-deleted accommodation, whether
                // or not any reservations were synced.
                var accs = _unitOfWork.Accommodatie.FindWhere(a => a.IsDeleted == null).ToList();

                foreach (var acc in accs)
                {
                    // Matched by the accommodation ID as a string against the object's reference;
                    // accommodations Keyplan does not know are left unchanged.
                    var kplanacc = bungalows.Find(a => a.reference == acc.ID.ToString());
                    if (kplanacc != null)
                    {
                        // Only a change of state is written and logged, so repeated runs with the
                        // same Keyplan data add no updates.
                        if (kplanacc.available &&
                            acc.AccommodationAvailability != AccommodationAvailability.Available)
                        {
                            this._logger.Info(
                                "Accommodation " + acc.Naam + " changed to Available according to Keyplan info", kplanacc);
                            acc.AccommodationAvailability = AccommodationAvailability.Available;
                            _unitOfWork.Accommodatie.Update(acc);
                            hasexecuted = true;
                        }

                        if (!kplanacc.available &&
                            acc.AccommodationAvailability != AccommodationAvailability.NotAvailable)
                        {
                            this._logger.Info(
                                "Accommodation " + acc.Naam + " changed to NotAvailable according to Keyplan info",
                                kplanacc);
                            acc.AccommodationAvailability = AccommodationAvailability.NotAvailable;
                            _unitOfWork.Accommodatie.Update(acc);
                            hasexecuted = true;
                        }
                    }
                }

                // One commit saves all reservation, Instelling and accommodation updates from this
                // pass; when nothing was flagged, nothing is saved.
                if (hasexecuted) _unitOfWork.CommitWithoutDateTime();
            }
        }

        /// <summary>
        /// Builds the Keyplan booking for one accommodation line. Arrival and departure are
        /// converted from the location's time zone to UTC by subtracting the UTC offset for each
        /// date, so a stay that crosses a daylight-saving change gets two different offsets. The
        /// KeyplanV2 setting chooses between the product-list format and the older format with
        /// fixed amount fields.
        /// </summary>
        private static KeyPlanReservation CreateReservation(Reservering reservering, ReserveringRegel regel,
            List<ReserveringRegel> extraregels, Instelling instelling, InstellingenOnline instellingenOnline,
            List<KeyplanProduct> exisitingproducts)
        {
            var locationOffsetArrival = TimeSpan.Zero;
            var locationOffsetDeparture = TimeSpan.Zero;
            // The zone id comes from InstellingenOnline.TijdZone when it is set, otherwise from
            // the Windows id W. Europe Standard Time. An unknown id makes FindSystemTimeZoneById
            // throw, which lands in the caller's per-reservation catch.
            if (!string.IsNullOrWhiteSpace(instellingenOnline.TijdZone))
            {
                var zoneInfo = TimeZoneInfo.FindSystemTimeZoneById(instellingenOnline.TijdZone);
                // Offsets are read for the line's KostenVanaf and KostenTotEnMet when set,
                // otherwise for the reservation's dates. For example, the summer offset for W.
                // Europe is +2 hours, so 15:00 local becomes 13:00 once the negated offset is
                // added below.
                locationOffsetArrival = zoneInfo.GetUtcOffset(regel.KostenVanaf ?? reservering.Aankomstdatum);
                zoneInfo = TimeZoneInfo.FindSystemTimeZoneById(instellingenOnline.TijdZone);
                locationOffsetDeparture = zoneInfo.GetUtcOffset(regel.KostenTotEnMet ?? reservering.Vertrekdatum);
            }
            else
            {
                var zoneInfo = TimeZoneInfo.FindSystemTimeZoneById("W. Europe Standard Time");
                locationOffsetArrival = zoneInfo.GetUtcOffset(regel.KostenVanaf ?? reservering.Aankomstdatum);
                zoneInfo = TimeZoneInfo.FindSystemTimeZoneById("W. Europe Standard Time");
                locationOffsetDeparture = zoneInfo.GetUtcOffset(regel.KostenTotEnMet ?? reservering.Vertrekdatum);
            }


            if (instelling.KeyplanV2)
            {
                // V2 uses the line's own cost period when set, so a line covering only part of a
                // stay is booked for that part.
                var keyplanresv = new KeyPlanReservation
                {
                    reference = reservering.Reserveringnummer.ToString(),
                    bungalow_reference = regel.Accommodatie.Value.ToString(),
                    arrival_datetime =
                        (regel.KostenVanaf ?? reservering.Aankomstdatum).AddMilliseconds(locationOffsetArrival
                            .TotalMilliseconds * -1),
                    departure_datetime =
                        (regel.KostenTotEnMet ?? reservering.Vertrekdatum).AddMilliseconds(
                            locationOffsetDeparture.TotalMilliseconds * -1),
                    checked_in_datetime = reservering.CheckinTijd,
                    checked_out_datetime = reservering.CheckoutTijd,
                    guests_amount = reservering.AantalPersonen,
                };

                // The reservation's own extra-cost lines are grouped by KostenSoortTD and summed
                // into one product per type: two lines of type 3 with Aantal 2 and 1 give amount
                // 3. A null Aantal counts as 0, and types missing from Keyplan's product list are
                // left out.
                foreach (var product in reservering.ReserveringRegel.Where(r =>
                             r.Extrakosten != null && r.ExtraKosten1.KostenSoortTD > 0)
                             .GroupBy(k => k.ExtraKosten1.KostenSoortTD))
                {
                    if (exisitingproducts.Any(p => p.id == product.Key))
                    {
                        keyplanresv.products.Add(new KeyplanProduct()
                        {
                            id = product.Key,
                            amount = product.Sum(p => (int) p.Aantal.GetValueOrDefault())
                        });
                    }
                }

                // Extra-cost lines from linked reservations are grouped the same way but in a
                // separate pass, so a type found in both sources is added as two separate entries.
                foreach (var product in extraregels.Where(r =>
                                r.Extrakosten != null && r.ExtraKosten1.KostenSoortTD > 0)
                            .GroupBy(k => k.ExtraKosten1.KostenSoortTD))
                {
                    if (exisitingproducts.Any(p => p.id == product.Key))
                    {
                        keyplanresv.products.Add(new KeyplanProduct()
                        {
                            id = product.Key,
                            amount = product.Sum(p => (int) p.Aantal.GetValueOrDefault())
                        });
                    }
                }

                return keyplanresv;
            }
            else
            {
                // The older format books the reservation's own arrival and departure for every
                // line. Each amount field sums Aantal over the reservation's extra-cost lines with
                // one KostenSoortTD code: 1 bed linen, 2 kitchen towels, 3 bath towels, 4 child
                // bed, 5 playpen, 6 child seat.
                var keyplanresv = new KeyPlanReservation
                {
                    reference = reservering.Reserveringnummer.ToString(),
                    bungalow_reference = regel.Accommodatie.Value.ToString(),
                    arrival_datetime = reservering.Aankomstdatum.AddMilliseconds(locationOffsetArrival
                        .TotalMilliseconds * -1),
                    departure_datetime = reservering.Vertrekdatum.AddMilliseconds(locationOffsetDeparture
                        .TotalMilliseconds * -1),
                    checked_in_datetime = reservering.CheckinTijd,
                    checked_out_datetime = reservering.CheckoutTijd,
                    guests_amount = reservering.AantalPersonen,
                    bedlinnen_amount = reservering.ReserveringRegel.Where(r =>
                        r.Extrakosten != null && r.ExtraKosten1.KostenSoortTD == 1).Sum(r => (int) r.Aantal),
                    bath_towel_amount = reservering.ReserveringRegel.Where(r =>
                        r.Extrakosten != null && r.ExtraKosten1.KostenSoortTD == 3).Sum(r => (int) r.Aantal),
                    child_bed_amount = reservering.ReserveringRegel.Where(r =>
                        r.Extrakosten != null && r.ExtraKosten1.KostenSoortTD == 4).Sum(r => (int) r.Aantal),
                    child_seat_amount = reservering.ReserveringRegel.Where(r =>
                        r.Extrakosten != null && r.ExtraKosten1.KostenSoortTD == 6).Sum(r => (int) r.Aantal),
                    playpen_amount = reservering.ReserveringRegel.Where(r =>
                        r.Extrakosten != null && r.ExtraKosten1.KostenSoortTD == 5).Sum(r => (int) r.Aantal),
                    kitchen_towel_amount = reservering.ReserveringRegel.Where(r =>
                        r.Extrakosten != null && r.ExtraKosten1.KostenSoortTD == 2).Sum(r => (int) r.Aantal)
                };

                // The same lines also fill the product list, with no check against Keyplan's known
                // products; extra-cost lines from linked reservations are not used in this format.
                foreach (var product in reservering.ReserveringRegel.Where(r =>
                             r.Extrakosten != null && r.ExtraKosten1.KostenSoortTD > 0)
                             .GroupBy(k => k.ExtraKosten1.KostenSoortTD))
                {
                    keyplanresv.products.Add(new KeyplanProduct()
                    {
                        amount = product.Sum(p => (int) p.Aantal),
                        id = product.Key
                    });
                }

                return keyplanresv;
            }
        }
    }
}
