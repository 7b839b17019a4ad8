/*
 * Queues a nightly resync to the Garrofen channel. For each kind of record changed since the
 * park's last sync, or on the first run the non-deleted ones (some limited to the last 16 months),
 * it writes UpdateChannels rows, commits them and delivers a batched, delayed command.
 * UpdateNightly handles the record kinds in a fixed order and lengthens the delay after each step,
 * so the queued commands run staggered rather than all at once. UpdateChannel builds the rows, and
 * CommitAndQueueWork stores and sends them through the one shared unit of work. The park's sync
 * stamp is saved only after every step has been queued.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Models.Commands;

namespace Garrofen.Business.Helpers
{
    public class UpdateOtaNightly : IUpdateOtaNightly
    {
        /// <summary>
        /// Shared by every query and insert in a run; disposing this object disposes it, so the
        /// instance is unusable afterwards.
        /// </summary>
        private readonly IUnitOfWork _unitOfWork;
        private readonly IDeliverQueueCommand _commandDeliverer;

        public UpdateOtaNightly(IUnitOfWork unitOfWork, IDeliverQueueCommand deliverQueueCommand)
        {
            _unitOfWork = unitOfWork;
            _commandDeliverer = deliverQueueCommand;
        }

        public void Dispose()
        {
            _unitOfWork.Dispose();
        }

        /// <summary>
        /// Returns the input delay unchanged when there is no park or the park is not a platform
        /// client. Otherwise it returns the delay after the last queued command, so a caller can
        /// schedule further work behind this run.
        /// </summary>
        public async Task<TimeSpan> UpdateNightly(TimeSpan initialDelay)
        {
            var park = _unitOfWork.Park.FindAll().FirstOrDefault();
            if (park == null || park.GarrofenPlatformClient == false)
            {
                return initialDelay;
            }
            // A null value marks the first sync. The filters then select on IsDeleted and the
            // arrival window instead of on the change timestamp.
            var lastsync = park.LastSyncGarrofenPlatformClient;//get last sync
            // Captured before any query runs and written to the park only at the end, so the next
            // run's filter starts from this moment.
            var newSync = DateTime.UtcNow; // set new sync date
            // Used only in the first-run branch, to limit reservations and booking prices to those
            // arriving in the last 16 months.
            var from = DateTime.Now.AddMonths(-16);
            // kijk of er klanten of factuurklanten van reserveringen veranderd zijn sinds de laatste sync
            var klantIds = _unitOfWork.Reservering.AsNoTracking()
            .Where(k => lastsync == null && k.IsDeleted == null && k.Aankomstdatum > from || (lastsync != null && k.DatumtijdLaatstGewijzigd >= lastsync))
            .Select(a => a.KlantID);
            var FactuurklantIds = _unitOfWork.Reservering.AsNoTracking()
            .Where(k => (lastsync == null && k.IsDeleted == null) || (lastsync != null && k.DatumtijdLaatstGewijzigd >= lastsync))
            .Select(a => a.FactuurKlantID);            
            // klantIds and FactuurklantIds are still unexecuted queries. Contains folds them into
            // this one Klant query, and only ToArray runs it. Because && binds tighter than ||,
            // the klant filter reads as (first run and not deleted and recent arrival) or (changed
            // since lastsync).
            var ids = _unitOfWork.Klant.AsNoTracking()
            .Where(k => klantIds.Contains(k.ID) || FactuurklantIds.Contains(k.ID))            
            .Select(a => a.ID).ToArray();
            await UpdateChannel(ids, UpdateType.Klant, 100, initialDelay);
            // Each step pushes the next command 30 seconds later than the one before.
            initialDelay = initialDelay.Add(TimeSpan.FromSeconds(30));

            ids = _unitOfWork.ExtraKosten.AsNoTracking()
            .Where(k => (lastsync == null && k.IsDeleted == null) || (lastsync != null && k.DatumtijdLaatstGewijzigd >= lastsync))
            .Select(a => a.ID).Distinct().ToArray();
            await UpdateChannel(ids, UpdateType.ExtraKosten, 10, initialDelay);
            initialDelay = initialDelay.Add(TimeSpan.FromSeconds(30));

            // On the first run this takes every Kenmerk, including deleted ones, because there is
            // no IsDeleted check.
            ids = _unitOfWork.Kenmerk.AsNoTracking()
            .Where(k => (lastsync == null) || (lastsync != null && k.DatumtijdLaatstGewijzigd >= lastsync))
            .Select(a => a.ID).Distinct().ToArray();
            await UpdateChannel(ids, UpdateType.Kenmerken, 100, initialDelay);
            initialDelay = initialDelay.Add(TimeSpan.FromSeconds(30));

            // we moeten voor deze hele update er voor te zorgen dat
            // alle reserveringgroeperingen gecontroleerd op incompleete reserveringgroeperingen updaten
            ids = _unitOfWork.ReserveringGroep
            .AsNoTracking()
            .Select(a => a.ID).Distinct().ToArray();
            // Every group is queued on every run, whatever lastsync is.
            await UpdateChannel(ids, UpdateType.Reserveringsgroep, 100, initialDelay);
            initialDelay = initialDelay.Add(TimeSpan.FromSeconds(5));
            // we moeten voor deze hele update er voor te zorgen dat
            // alle accommodaties vanuit bookingprices stap 1 gecontroleerd op duplicaatsets updaten
            ids = _unitOfWork.Accommodatie.AsNoTracking()
            .Where(k => (lastsync == null && k.IsDeleted == null) || (lastsync != null && k.DatumtijdLaatstGewijzigd >= lastsync))
            .Select(a => a.ID).Distinct().ToArray();
            // Each accommodation gets its own command, 5 seconds after the previous one. For
            // example, starting at 150 s, three accommodations are delivered at 155, 160 and 165
            // s.
            for (int i = 0; i < ids.Length; i++)
            {
                initialDelay = initialDelay.Add(TimeSpan.FromSeconds(5));
                await UpdateChannel(new[] { ids[i] }, UpdateType.DuplicateBookingPrices, 1, initialDelay);
            }
            initialDelay = initialDelay.Add(TimeSpan.FromSeconds(30));
            // we moeten voor deze hele update er voor te zorgen dat
            // alle bookingprice update to update op basis van de gemaakte bookingprice en arrangement combinaties
            ids = _unitOfWork.Arrangement.AsNoTracking()
            .Where(k => (lastsync == null && k.IsDeleted == null) || (lastsync != null && k.DatumtijdLaatstGewijzigd >= lastsync))
            .Select(a => a.ID).Distinct().ToArray();
            await UpdateChannel(ids, UpdateType.DuplicateBookingPricesUpdateToUpdate, 10, initialDelay);
            initialDelay = initialDelay.Add(TimeSpan.FromSeconds(30));
            // kijk of er acties veranderd zijn sinds de laatste sync
            ids = _unitOfWork.Actie.AsNoTracking()
            .Where(k => (lastsync == null && k.IsDeleted == null) || (lastsync != null && k.DatumtijdLaatstGewijzigd >= lastsync))
            .Select(a => a.ID).Distinct().ToArray();
            await UpdateChannel(ids, UpdateType.ActieUpdate, 100, initialDelay);
            initialDelay = initialDelay.Add(TimeSpan.FromSeconds(30));
            // kijk of er rateplans veranderd zijn sinds de laatste sync
            ids = _unitOfWork.Rateplan.AsNoTracking()
            .Where(k => (lastsync == null && k.IsDeleted == null) || (lastsync != null && k.DatumtijdLaatstGewijzigd >= lastsync))
            .Select(a => a.ID).Distinct().ToArray();
            await UpdateChannel(ids, UpdateType.RateplanDelete, 10, initialDelay);
            initialDelay = initialDelay.Add(TimeSpan.FromSeconds(5));
            // kijk of er reserveringen veranderd zijn sinds de laatste sync
            ids = _unitOfWork.Reservering.AsNoTracking()
            .Where(k => (lastsync == null && k.IsDeleted == null && k.Aankomstdatum > from) || (lastsync != null && k.DatumtijdLaatstGewijzigd >= lastsync))
            .Select(a => a.ID).Distinct().ToArray();     
            var batchSize = 10;           
            // Example: 25 ids gives Ceiling(2.5) = 3 batches of 10, 10 and 5, each 5 seconds
            // apart. With no ids the loop does not run.
            var batchCount = (int)Math.Ceiling((double)ids.Count() / batchSize);
            for (int i = 0; i < batchCount; i++)
            {
                var p = ids.Skip(i * batchSize).Take(batchSize).ToArray();
                initialDelay = initialDelay.Add(TimeSpan.FromSeconds(5));
                await UpdateChannel(p, UpdateType.AvailabilityDeleteOnUpdate, batchSize, initialDelay);
            }


            /* kijk of er bookingprices veranderd zijn sinds de laatste sync 
             * en zet deze op de queue om te wijzigen ongeacht of het niet al is ingepland
             * ivm met off line werken voor deze klant. 
             */
            initialDelay = initialDelay.Add(TimeSpan.FromSeconds(5));
            // Unlike the other kinds, booking prices go in chunks of 1000, 3 seconds apart.
            ids = _unitOfWork.BookingPrice.AsNoTracking()
            .Where(k => (lastsync == null && k.IsDeleted == null && k.ArrivalDate > from) || (lastsync != null && k.DatumtijdLaatstGewijzigd >= lastsync))
            .Select(a => a.ID).Distinct().ToArray();
            batchSize = 1000;
            batchCount = (int)Math.Ceiling((double)ids.Count() / batchSize);
            for (int i = 0; i < batchCount; i++)
            {
                var p = ids.Skip(i * batchSize).Take(batchSize).ToArray();
                initialDelay = initialDelay.Add(TimeSpan.FromSeconds(3));
                await UpdateChannel(p, UpdateType.AlwaysOn, batchSize, initialDelay);
            }
            initialDelay = initialDelay.Add(TimeSpan.FromSeconds(90));
            // new int[1] holds a single 0, so this queues one AlwaysOn row with UpdateID 0, 90
            // seconds after the last chunk.
            await UpdateChannel(new int[1], UpdateType.AlwaysOn, 1, initialDelay);
            // check all cover periods for existing bookingprices
            initialDelay = initialDelay.Add(TimeSpan.FromSeconds(90));            
            ids = new int[1];
            // A single row with UpdateID 0 again, 90 seconds later, for the cover-period check.
            await UpdateChannel(ids, UpdateType.CheckCoverPeriodForExistingBookingPrices, 1, initialDelay);

            // If any earlier step throws, this stamp is not saved. The next run then starts from
            // the old point, while rows already committed stay queued.
            park.LastSyncGarrofenPlatformClient = newSync;
            _unitOfWork.Park.Update(park);
            _unitOfWork.Commit();
            return initialDelay;
        }

        /// <summary>
        /// An empty list inserts and sends nothing. The rows are committed before the command is
        /// built from their ID values, so the command refers to stored rows. batchSize and the
        /// delay are passed through on the command and to the deliverer.
        /// </summary>
        private async Task CommitAndQueueWork(List<UpdateChannels> updateChannelRecords, int batchSize, TimeSpan? initialDelay = null)
        {
            if (!updateChannelRecords.Any())
            {
                return;
            }
            _unitOfWork.UpdateChannels.InsertAll(updateChannelRecords);
            _unitOfWork.Commit();
            var command = new PlatformChannelManagerUpdateIdsCommand(updateChannelRecords.Select(u => u.ID).ToList()) { SendInBatch = true, BatchSize = batchSize};
            await _commandDeliverer.DeliverMessageAsync(command, initialDelay);            
        }

        /// <summary>
        /// Creates one row per id, with From and Until set to now, AccommodationId 0 and RetryCount
        /// 1. All rows from one call are queued under a single command.
        /// </summary>
        private async Task UpdateChannel(int[] updateId, UpdateType updateType, int batchSize, TimeSpan? initialDelay)
        {
            var updateChannelRecords = new List<UpdateChannels>();
            foreach (var id in updateId)
            {
                updateChannelRecords.Add(new UpdateChannels
                {
                    From = DateTime.Now,
                    Until = DateTime.Now,
                    AccommodationId = 0,
                    UpdateID = id,
                    UpdateType = updateType,
                    RetryCount = 1,
                    Channel = Channel.Garrofen
                });
            }

            await CommitAndQueueWork(updateChannelRecords, batchSize, initialDelay: initialDelay);
        }
    }
}
