/*
 * Generates pending Taak rows from task definitions (TaakDefinitie) and, when the request asks for
 * it, stores them through the unit of work. Handle loads the definitions and a light copy of their
 * existing tasks. For each definition it creates first tasks once that field's polling interval
 * has elapsed. For repeating definitions it then alternates closing and repeat generation until a
 * pass adds nothing. Per-field helpers turn a definition's field, amount, before/after choice and
 * unit into database filters over reservations, payments or review results, and keep only
 * candidates for which the definition's Uitsluiting expression evaluates to true. State flows
 * between the helpers through the growing task list passed as addedTasks and through the in-memory
 * definition, whose Taken, ActiefVanaf, Gestart and LastTimeExecuted are changed before Handle
 * passes it to Update.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using DevExpress.Data.Filtering;
using DevExpress.Data.Filtering.Helpers;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.Entity;
using System.Linq;
using System.Linq.Expressions;
using System.Threading.Tasks;
using Garrofen.Business.Helpers.MoreLinq;

namespace Garrofen.Business.Handlers.Taken
{
    /// <summary>
    /// Request handler behind IHandleAsync: it takes a GenerateTasksRequest and answers with every
    /// task built during the run, whether or not it was committed.
    /// </summary>
    public class GenerateTasksRequestHandler : IHandleAsync<GenerateTasksRequest, List<Taak>>
    {
        /// <summary>
        /// Unit of work that supplies every query here and receives the added tasks and updated
        /// definitions, which CommitAsync at the end of Handle writes.
        /// </summary>
        private readonly IUnitOfWork _UnitOfWork;
        /// <summary>
        /// Online settings read once in the constructor; their TijdZone names the zone used for
        /// daily repeat times and for the arrival and departure offsets, with "W. Europe Standard
        /// Time" used when it is blank.
        /// </summary>
        private readonly InstellingenOnline _settings;

        /// <summary>
        /// Settings are fetched here once per handler instance, so a changed time zone setting is
        /// seen only by instances created after the change.
        /// </summary>
        public GenerateTasksRequestHandler(IUnitOfWork unitOfWork, ISettingsController settingsController)
        {
            _UnitOfWork = unitOfWork;
            _settings = settingsController.GetSettingsOnline();
        }

        /// <summary>
        /// Runs one generation pass. First tasks are created before repeat handling, so the repeat
        /// helpers already see them in taaklijst. LastTimeExecuted is stamped only after both
        /// steps. Tasks are handed to the unit of work in every call, but CommitAsync runs only
        /// when SaveTasks is true, so a call without it works as a preview that returns the same
        /// list.
        /// </summary>
        public async Task<List<Taak>> Handle(GenerateTasksRequest message)
        {
            // Loads the live definitions: not soft-deleted, limited to one ID when TaskId is set,
            // and limited to started ones (Gestart) only when SaveTasks is true, so a preview also
            // covers definitions that have not been started. AsNoTracking leaves them detached, so
            // changes reach the store only through the explicit Update calls below.
            var definities = await _UnitOfWork.TaakDefinitie.AsNoTracking().Where(a => a.IsDeleted == null && (message.SaveTasks == false || a.Gestart == true) && (message.TaskId.HasValue == false || message.TaskId.Value == a.ID)).ToListAsync();
            // ids stays a deferred sequence over the loaded list; the next query turns its
            // Contains into a database IN list of these IDs.
            var ids = definities.Select(t => t.ID);

            // Reads just four columns of every existing task of these definitions in a single
            // query. The helpers use these to see which reservations and payments already have a
            // task, and when each one last ran.
            var taken = await _UnitOfWork.Taak
                .AsNoTracking()
                .Where(a => ids.Contains(a.TaakDefinitieId))
                .Select(t => new { t.ReservationId, t.UitvoerDatum, t.TaakDefinitieId, t.PaymentId })
                .ToListAsync();

            foreach (var def in definities)
            {
                // Gives each definition rebuilt Taak copies in Taken. Fields other than the four
                // loaded ones, IsLast among them, are not read from the store. A definition
                // without tasks gets an empty list, which the Count checks in the helpers depend
                // on.
                def.Taken = taken.Where(t => t.TaakDefinitieId == def.ID).Select(t => new Taak()
                {
                    TaakDefinitieId = t.TaakDefinitieId,
                    ReservationId = t.ReservationId,
                    UitvoerDatum = t.UitvoerDatum,
                    PaymentId = t.PaymentId
                }).ToList();
            }

            // save records whether anything was added or updated; the commit needs both this flag
            // and SaveTasks.
            var save = false;
            // taaklijst collects the tasks of every definition in this run and is passed to the
            // helpers as addedTasks, so they see tasks created earlier in the same run, including
            // those of other definitions.
            var taaklijst = new List<Taak>();
            // One timestamp for the whole run: both interval checks and the new LastTimeExecuted
            // use it, so the two checks on a definition always agree.
            var started = DateTime.UtcNow;
            // Polling interval; the switch below sets it per definition from ActiefVeld.
            var maxSpan = TimeSpan.FromSeconds(30);


            foreach (var definitie in definities)
            {
                // Captured before the loop body overwrites LastTimeExecuted. A null value counts
                // as DateTime.MinValue, so a definition that never ran passes the interval check
                // at once.
                var laatstUitgevoerd = definitie.LastTimeExecuted;

                // Minimum time between first-task runs per field. Example: an Aankomstdatum
                // definition last run at 10:00, with the run started at 10:10, gives 10 minutes,
                // which is not more than 15, so no first tasks are generated and LastTimeExecuted
                // stays 10:00.
                switch (definitie.ActiefVeld)
                {
                    case TaakVeld.Nu:
                        maxSpan = TimeSpan.FromMinutes(5);
                        break;
                    case TaakVeld.Aankomstdatum:
                        maxSpan = TimeSpan.FromMinutes(15);
                        break;
                    case TaakVeld.OptieVervaldatum:
                    case TaakVeld.OptieGoedgekeurdEigenaarDatum:
                    case TaakVeld.OptieAfgekeurdEigenaarDatum:
                        maxSpan = TimeSpan.FromHours(1);
                        break;
                    case TaakVeld.Vertrekdatum:
                        maxSpan = TimeSpan.FromMinutes(15);
                        break;
                    case TaakVeld.StatusAangemaaktMetOptie:
                        maxSpan = TimeSpan.FromSeconds(30);
                        break;
                    case TaakVeld.CreditfactuurAangemaakt:
                        maxSpan = TimeSpan.FromHours(1);
                        break;
                    case TaakVeld.VoorschotverzoekVerzondenReservering:
                        maxSpan = TimeSpan.FromHours(1);
                        break;
                    case TaakVeld.Bevestigingdatum:
                        maxSpan = TimeSpan.FromHours(1);
                        break;
                    case TaakVeld.Annuleringsdatum:
                        maxSpan = TimeSpan.FromHours(1);
                        break;
                    case TaakVeld.Aanbetaaldatum:
                        maxSpan = TimeSpan.FromHours(1);
                        break;
                    case TaakVeld.Betaaldatum:
                        maxSpan = TimeSpan.FromHours(1);
                        break;
                    case TaakVeld.OverschrijvingVerwerkt:
                        maxSpan = TimeSpan.FromHours(1);
                        break;
                    case TaakVeld.ReviewDatum:
                        maxSpan = TimeSpan.FromMinutes(15);
                        break;
                    default:
                        break;
                }

                // First tasks are generated only when more than the field's interval has passed
                // since the last execution.
                if (started - laatstUitgevoerd.GetValueOrDefault(DateTime.MinValue) > maxSpan)
                {
                    taaklijst.AddRange(await GenerateFirstTask(definitie));
                }

                // Repeat handling runs on every call, whatever the interval, but only for
                // repeating definitions that are time-based (Nu) or have a closing amount.
                if (definitie.Herhaling && (definitie.ActiefVeld == TaakVeld.Nu || definitie.SluitingAantal != null))
                {
                    // When a Nu-closing definition has passed its closing time, it is stopped by
                    // clearing Gestart instead of getting more occurrences. Once that is
                    // committed, saving runs no longer load it, because of the Gestart filter in
                    // the first query.
                    if (CloseRepeatTaskFromNow(definitie))
                    {
                        definitie.Gestart = false;
                        // Taken is cleared before Update so that the task copies built above do
                        // not travel with the definition.
                        definitie.Taken = null;
                        _UnitOfWork.TaakDefinitie.Update(definitie);
                        save = true;
                    }
                    else
                    {
                        // Alternates closing and repeat generation until a pass leaves taaklijst
                        // the same size. Each pass sees the previous pass's tasks through
                        // taaklijst. A new occurrence moves the latest execution time forward; a
                        // closing helper can then mark it IsLast, and the repeat helper gives that
                        // reservation no more occurrences.
                        int oldCount;
                        do
                        {
                            oldCount = taaklijst.Count;
                            // Closing runs before generation in each pass, so a reservation closed
                            // in this pass gets no new occurrence from GenerateRepeatTask in the
                            // same pass.
                            taaklijst.AddRange(await CloseRepeatTask(definitie, taaklijst));
                            taaklijst.AddRange(GenerateRepeatTask(definitie, taaklijst));
                        }
                        while (oldCount != taaklijst.Count);
                    }
                }

                // Same test, with the same captured values, as the first-task check, so it holds
                // exactly when GenerateFirstTask ran for this definition; the run start then
                // becomes the new LastTimeExecuted.
                if (started - laatstUitgevoerd.GetValueOrDefault(DateTime.MinValue) > maxSpan)
                {
                    definitie.Taken = null;
                    definitie.LastTimeExecuted = started;
                    _UnitOfWork.TaakDefinitie.Update(definitie);
                    // Setting save lets the commit write the updated definition, including any
                    // ActiefVanaf change made by the generators.
                    save = true;
                }
            }

            // Only the first task for each ReservationId value in the whole list is handed to the
            // unit of work, while the returned taaklijst keeps every task.
            foreach (var taak in MoreEnumerable.DistinctBy(taaklijst, t => t.ReservationId))
            {
                _UnitOfWork.Taak.Add(taak);
                save = true;
            }


            // Without SaveTasks nothing is committed, so the call only previews what would be
            // generated; with SaveTasks but no change, the commit is skipped.
            if (message.SaveTasks && save)
            {
                await _UnitOfWork.CommitAsync();
            }

            // Returns the full list, including tasks that the DistinctBy step did not hand to the
            // store.
            return taaklijst;
        }

        /// <summary>
        /// Picks the first-task generator for the definition's ActiefVeld. Nu is purely time-based,
        /// OverschrijvingVerwerkt works from payments, ReviewDatum works from review results, and
        /// each other listed field filters reservations. An unlisted field yields an empty list.
        /// </summary>
        private async Task<List<Taak>> GenerateFirstTask(TaakDefinitie definitie)
        {
            // HIER MOET ALLEEN MAAR GENERATETASKSFROM<VELD> KOMEN!!!
            switch (definitie.ActiefVeld)
            {
                case TaakVeld.Nu:
                    return GenerateTasksFromNow(definitie);
                case TaakVeld.Aankomstdatum:
                    return await GenerateTasksFromReservation(definitie);
                case TaakVeld.OptieVervaldatum:
                case TaakVeld.OptieGoedgekeurdEigenaarDatum:
                case TaakVeld.OptieAfgekeurdEigenaarDatum:
                    return await GenerateTasksFromReservation(definitie);
                case TaakVeld.Vertrekdatum:
                    return await GenerateTasksFromReservation(definitie);
                case TaakVeld.StatusAangemaaktMetOptie:
                    return await GenerateTasksFromReservation(definitie);
                case TaakVeld.CreditfactuurAangemaakt:
                    return await GenerateTasksFromReservation(definitie);
                case TaakVeld.VoorschotverzoekVerzondenReservering:
                    return await GenerateTasksFromReservation(definitie);
                case TaakVeld.Bevestigingdatum:
                    return await GenerateTasksFromReservation(definitie);
                case TaakVeld.Annuleringsdatum:
                    return await GenerateTasksFromReservation(definitie);
                case TaakVeld.Aanbetaaldatum:
                    return await GenerateTasksFromReservation(definitie);
                case TaakVeld.Betaaldatum:
                    return await GenerateTasksFromReservation(definitie);
                case TaakVeld.OverschrijvingVerwerkt:
                    return await GenerateTasksFromPayment(definitie);
                case TaakVeld.ReviewDatum:
                    return await GenerateTasksFromReview(definitie);
                default:
                    return new List<Taak>();
            }
        }

        /// <summary>
        /// Picks the repeat generator by ActiefVeld. The option, owner-decision, deposit,
        /// payment-date and review fields are not listed, so they get no repeat occurrences through
        /// this path.
        /// </summary>
        private List<Taak> GenerateRepeatTask(TaakDefinitie definitie, List<Taak> addedTasks)
        {
            switch (definitie.ActiefVeld)
            {
                case TaakVeld.Nu:
                    return GenerateRepeatTaskFromNow(definitie, addedTasks);
                case TaakVeld.Aankomstdatum:
                    return GenerateRepeatTasksFromReservation(definitie, addedTasks);
                case TaakVeld.Vertrekdatum:
                    return GenerateRepeatTasksFromReservation(definitie, addedTasks);
                case TaakVeld.StatusAangemaaktMetOptie:
                    return GenerateRepeatTasksFromReservation(definitie, addedTasks);
                case TaakVeld.CreditfactuurAangemaakt:
                    return GenerateRepeatTasksFromReservation(definitie, addedTasks);
                case TaakVeld.VoorschotverzoekVerzondenReservering:
                    return GenerateRepeatTasksFromReservation(definitie, addedTasks);
                case TaakVeld.Bevestigingdatum:
                    return GenerateRepeatTasksFromReservation(definitie, addedTasks);
                case TaakVeld.Annuleringsdatum:
                    return GenerateRepeatTasksFromReservation(definitie, addedTasks);
                case TaakVeld.OverschrijvingVerwerkt:
                    return GenerateRepeatTasksFromPayment(definitie, addedTasks);
                default:
                    return new List<Taak>();
            }
        }

        /// <summary>
        /// Picks the closing routine by SluitingVeld rather than ActiefVeld, so a definition can
        /// start on one field and close on another. Nu closing is handled in Handle by
        /// CloseRepeatTaskFromNow and falls to the empty default here.
        /// </summary>
        private async Task<List<Taak>> CloseRepeatTask(TaakDefinitie definitie, List<Taak> addedTasks)
        {
            switch (definitie.SluitingVeld)
            {
                case TaakVeld.Aankomstdatum:
                    return await CloseRepeatTaskFromReservation(definitie, addedTasks);
                case TaakVeld.Vertrekdatum:
                    return await CloseRepeatTaskFromReservation(definitie, addedTasks);
                case TaakVeld.StatusAangemaaktMetOptie:
                    return await CloseRepeatTaskFromReservation(definitie, addedTasks);
                case TaakVeld.CreditfactuurAangemaakt:
                    return await CloseRepeatTaskFromReservation(definitie, addedTasks);
                case TaakVeld.VoorschotverzoekVerzondenReservering:
                    return await CloseRepeatTaskFromReservation(definitie, addedTasks);
                case TaakVeld.Bevestigingdatum:
                    return await CloseRepeatTaskFromReservation(definitie, addedTasks);
                case TaakVeld.Annuleringsdatum:
                    return await CloseRepeatTaskFromReservation(definitie, addedTasks);
                case TaakVeld.OverschrijvingVerwerkt:
                    return await CloseRepeatTaskFromPayment(definitie, addedTasks);
                default:
                    return new List<Taak>();
            }
        }

        /// <summary>
        /// Creates at most one task for a Nu definition, and only while it has no tasks yet; any
        /// later occurrences come from GenerateRepeatTaskFromNow.
        /// </summary>
        private List<Taak> GenerateTasksFromNow(TaakDefinitie definitie)
        {
            var taaklijst = new List<Taak>();

            if (definitie.Taken.Count() > 0)
            {
                return taaklijst;
            }

            var now = DateTime.UtcNow;
            var started = definitie.ActiefVanaf;
            var start = false;
            // Signed offset: Na keeps ActiefAantal and Voor negates it. With ActiefVanaf at 08:00
            // and Voor 30 minutes, add is -30 and the task becomes due once now passes 07:30.
            var add = definitie.ActiefVoorNa == TaakVoorNa.Na ? definitie.ActiefAantal : definitie.ActiefAantal * -1;

            // An unknown unit leaves start false, so no task is created.
            switch (definitie.ActiefTermijn)
            {
                case TaakTermijn.Dagen:
                    start = now > started.AddDays(add);
                    break;
                case TaakTermijn.Uren:
                    start = now > started.AddHours(add);
                    break;
                case TaakTermijn.Minuten:
                    start = now > started.AddMinutes(add);
                    break;
                default:
                    break;
            }

            if (start)
            {
                // The task is due immediately: UitvoerDatum is the current UTC time, and it is
                // tied to no reservation or payment.
                var taak = new Taak
                {
                    TaakDefinitieId = definitie.ID,
                    Geslaagd = false,
                    TaakDoel = definitie.TaakDoel,
                    TaakSoort = definitie.TaakSoort,
                    Report = definitie.Report,
                    TaakDoelWaarde = definitie.TaakDoelWaarde,
                    UitvoerDatum = now
                };

                taaklijst.Add(taak);
            }

            return taaklijst;
        }

        /// <summary>
        /// Decides whether a repeating Nu definition should stop. It needs at least one task and
        /// SluitingVeld Nu, and then compares now with ActiefVanaf shifted by the signed closing
        /// amount. SluitingAantal must have a value once those first two checks pass.
        /// </summary>
        private bool CloseRepeatTaskFromNow(TaakDefinitie definitie)
        {
            if (definitie.Taken.Count() == 0)
            {
                return false;
            }

            if (definitie.SluitingVeld != TaakVeld.Nu)
            {
                return false;
            }

            var now = DateTime.UtcNow;
            var stop = false;
            var started = definitie.ActiefVanaf;
            // Example: ActiefVanaf 08:00 with Na 3 hours gives add 3, so the definition stops on
            // the first call after 11:00.
            var add = definitie.SluitingVoorNa == TaakVoorNa.Na ? definitie.SluitingAantal.Value : definitie.SluitingAantal.Value * -1;

            switch (definitie.SluitingTermijn)
            {
                case TaakTermijn.Dagen:
                    stop = now > started.AddDays(add);
                    break;
                case TaakTermijn.Uren:
                    stop = now > started.AddHours(add);
                    break;
                case TaakTermijn.Minuten:
                    stop = now > started.AddMinutes(add);
                    break;
                default:
                    break;
            }

            return stop;
        }

        /// <summary>
        /// Adds the next Nu occurrence once the repeat interval has passed since the latest
        /// execution time.
        /// </summary>
        private List<Taak> GenerateRepeatTaskFromNow(TaakDefinitie definitie, List<Taak> addedTasks)
        {
            var taaklijst = new List<Taak>();

            if (definitie.Taken.Count() == 0)
            {
                return taaklijst;
            }

            var now = DateTime.UtcNow;
            // The latest time is taken over the stored tasks plus every task in addedTasks, which
            // holds the tasks of all definitions in this run. GetValueOrDefault turns an all-null
            // maximum into DateTime.MinValue, which makes the occurrence due at once.
            var result = definitie.Taken.ToList();
            result.AddRange(addedTasks);

            var laatstUitgevoerd = result.Select(t => t.UitvoerDatum).Max().GetValueOrDefault();

            var start = false;

            // Days: the occurrence is due after HerhalingAantal days and is placed on today's UTC
            // date at the HerhalingTijdstip clock time, read as local time in the configured zone.
            // The new DateTime has Unspecified kind, so ConvertTimeToUtc treats it as zone time;
            // for example, 09:30 in a zone at UTC+1 becomes 08:30 UTC. Hours and minutes keep the
            // exact current time.
            switch (definitie.HerhalingTermijn)
            {
                case TaakTermijn.Dagen:
                    start = now > laatstUitgevoerd.AddDays(definitie.HerhalingAantal.Value);
                    now = new DateTime(now.Year, now.Month, now.Day, definitie.HerhalingTijdstip.GetValueOrDefault().Hour, definitie.HerhalingTijdstip.GetValueOrDefault().Minute, 0);
                    TimeZoneInfo TimeZoneInfoAmsterdam;

                    // A blank TijdZone falls back to W. Europe Standard Time; an ID the system
                    // does not know makes FindSystemTimeZoneById throw TimeZoneNotFoundException,
                    // which nothing in this handler catches.
                    if (!string.IsNullOrWhiteSpace(_settings.TijdZone))
                    {
                        TimeZoneInfoAmsterdam = TimeZoneInfo.FindSystemTimeZoneById(_settings.TijdZone);
                    }
                    else
                    {
                        TimeZoneInfoAmsterdam = TimeZoneInfo.FindSystemTimeZoneById("W. Europe Standard Time");
                    }
                    now = TimeZoneInfo.ConvertTimeToUtc(now, TimeZoneInfoAmsterdam);
                    break;
                case TaakTermijn.Uren:
                    start = now > laatstUitgevoerd.AddHours(definitie.HerhalingAantal.Value);
                    break;
                case TaakTermijn.Minuten:
                    start = now > laatstUitgevoerd.AddMinutes(definitie.HerhalingAantal.Value);
                    break;
                default:
                    break;
            }

            // With a positive HerhalingAantal, the new occurrence raises the maximum enough that
            // the next pass in Handle finds nothing due, which ends that loop.
            if (start)
            {
                var taak = new Taak
                {
                    TaakDefinitieId = definitie.ID,
                    Geslaagd = false,
                    TaakDoel = definitie.TaakDoel,
                    TaakSoort = definitie.TaakSoort,
                    TaakDoelWaarde = definitie.TaakDoelWaarde,
                    Report = definitie.Report,
                    UitvoerDatum = now
                };

                taaklijst.Add(taak);
            }

            return taaklijst;
        }

        /// <summary>
        /// Builds first tasks for reservation-based fields. The reservation query is composed step
        /// by step and runs only once the per-field filter is in place. existingReservationIds
        /// stays a subquery, so the database itself excludes reservations that already have a task
        /// for this definition.
        /// </summary>
        private async Task<List<Taak>> GenerateTasksFromReservation(TaakDefinitie definitie)
        {
            var result = new List<Taak>();

            var existingReservationIds = _UnitOfWork.Taak
                .AsNoTracking()
                .Where(t => t.TaakDefinitieId == definitie.ID)
                .Select(t => t.ReservationId);

            var reserveringen = _UnitOfWork.Reservering
                .AsNoTracking()
                .Where(r => r.IsDeleted == null && !existingReservationIds.Contains(r.ID));

            var now = DateTime.UtcNow;

            // Signed amount as elsewhere: for example, Voor 1 day gives -1, so the task is due one
            // day before the reservation date.
            var add = definitie.ActiefVoorNa == TaakVoorNa.Na ? definitie.ActiefAantal : definitie.ActiefAantal * -1;

            // Oude saas huisjes hebben actief vanaf 0 waardoor de taak oneindig in alle 
            // oude reservering gaat proberen aan te maken, dit voorkomt dat
            if (definitie.ActiefVeld != TaakVeld.Aanbetaaldatum && definitie.ActiefVeld != TaakVeld.OverschrijvingVerwerkt && definitie.ActiefVanaf < now && definitie.ActiefVoorNa == TaakVoorNa.Voor)
            {
                definitie.ActiefVanaf = now;
            }

            // For Na definitions whose start lies in the past, ActiefVanaf moves to a rolling
            // window start. With Dagen and add 3 it becomes now minus 5 days, so only reservations
            // whose date falls after that point are considered. Hours get a 24-hour margin on top
            // of add, and minutes get 5. The change is made on the in-memory definition, and
            // Handle stores it when it updates the definition.
            if (definitie.ActiefVoorNa == TaakVoorNa.Na && definitie.ActiefVanaf < now)
            {
                switch (definitie.ActiefTermijn)
                {
                    case TaakTermijn.Dagen:
                        definitie.ActiefVanaf = now.AddDays(-(add + 2));
                        break;
                    case TaakTermijn.Uren:
                        definitie.ActiefVanaf = now.AddHours(-(add + 24));
                        break;
                    case TaakTermijn.Minuten:
                        definitie.ActiefVanaf = now.AddMinutes(-(add + 5));
                        break;
                }
            }

            // A single UTC offset for the configured zone, taken at the current moment from
            // DateTime.Now, is applied to every reservation below; only the arrival and departure
            // filters use it.
            TimeSpan timespanOffset = new TimeSpan();
            if (!string.IsNullOrWhiteSpace(_settings.TijdZone))
            {
                timespanOffset = TimeZoneInfo.FindSystemTimeZoneById(_settings.TijdZone).GetUtcOffset(DateTime.Now);
            }
            else
            {
                timespanOffset = TimeZoneInfo.FindSystemTimeZoneById("W. Europe Standard Time").GetUtcOffset(DateTime.Now);
            }

            switch (definitie.ActiefVeld)
            {
                // Each case keeps reservations whose status is in that case's fixed list, whose
                // date field lies after ActiefVanaf, and whose date shifted by add has already
                // passed now.
                case TaakVeld.Aankomstdatum:
                    #region aankomst
                    var statussen = new[] { 1, 2 };
                    switch (definitie.ActiefTermijn)
                    {
                        case TaakTermijn.Dagen:
                            // The arrival date is shifted by minus the offset before add is
                            // applied. With a +2 hour offset, an arrival stored as 15:00 is
                            // compared as 13:00; with Voor 1 day, the task is due once UTC now
                            // passes 13:00 on the day before arrival.
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.Aankomstdatum > definitie.ActiefVanaf && now > DbFunctions.AddDays(DbFunctions.AddMilliseconds(r.Aankomstdatum, ((int)timespanOffset.TotalMilliseconds) * -1), add));
                            break;
                        case TaakTermijn.Uren:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.Aankomstdatum > definitie.ActiefVanaf && now > DbFunctions.AddHours(DbFunctions.AddMilliseconds(r.Aankomstdatum, ((int)timespanOffset.TotalMilliseconds) * -1), add));
                            break;
                        case TaakTermijn.Minuten:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.Aankomstdatum > definitie.ActiefVanaf && now > DbFunctions.AddMinutes(DbFunctions.AddMilliseconds(r.Aankomstdatum, ((int)timespanOffset.TotalMilliseconds) * -1), add));
                            break;
                        default:
                            break;
                    }
                    break;
                #endregion
                case TaakVeld.Vertrekdatum:
                    #region vertrek
                    statussen = new[] { 1, 2 };
                    switch (definitie.ActiefTermijn)
                    {
                        case TaakTermijn.Dagen:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.Vertrekdatum > definitie.ActiefVanaf && now > DbFunctions.AddDays(DbFunctions.AddMilliseconds(r.Vertrekdatum, ((int)timespanOffset.TotalMilliseconds) * -1), add));
                            break;
                        case TaakTermijn.Uren:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.Vertrekdatum > definitie.ActiefVanaf && now > DbFunctions.AddHours(DbFunctions.AddMilliseconds(r.Vertrekdatum, ((int)timespanOffset.TotalMilliseconds) * -1), add));
                            break;
                        case TaakTermijn.Minuten:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.Vertrekdatum > definitie.ActiefVanaf && now > DbFunctions.AddMinutes(DbFunctions.AddMilliseconds(r.Vertrekdatum, ((int)timespanOffset.TotalMilliseconds) * -1), add));
                            break;
                        default:
                            break;
                    }
                    break;
                #endregion
                case TaakVeld.StatusAangemaaktMetOptie:
                    #region status aangemaakt
                    // Uses the creation date (Datum) without a zone shift. In day mode the lower
                    // bound is ActiefVanaf cut to midnight, and now is cut to midnight too, so the
                    // condition changes only at a day boundary. For example, Datum at 14:00 on day
                    // D with add 1 gives a threshold of 14:00 on D+1, which the truncated now
                    // first passes at midnight starting D+2.
                    statussen = new[] { 7, 0, 1, 2 };
                    switch (definitie.ActiefTermijn)
                    {
                        case TaakTermijn.Dagen:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.Datum >= DbFunctions.TruncateTime(definitie.ActiefVanaf) && DbFunctions.TruncateTime(now) >= DbFunctions.AddDays(r.Datum, add));
                            break;
                        case TaakTermijn.Uren:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.Datum > definitie.ActiefVanaf && now > DbFunctions.AddHours(r.Datum, add));
                            break;
                        case TaakTermijn.Minuten:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.Datum > definitie.ActiefVanaf && now > DbFunctions.AddMinutes(r.Datum, add));
                            break;
                        default:
                            break;
                    }
                    break;
                #endregion
                // The option-expiry and owner-decision cases share one status list, skip
                // reservations whose date is null, and truncate in day mode like the creation-date
                // case.
                case TaakVeld.OptieVervaldatum:
                    #region optie vervaldatum
                    statussen = new[] { 7, 0 };
                    switch (definitie.ActiefTermijn)
                    {
                        case TaakTermijn.Dagen:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.OptieVervaldatum != null && r.OptieVervaldatum >= DbFunctions.TruncateTime(definitie.ActiefVanaf) && DbFunctions.TruncateTime(now) >= DbFunctions.AddDays(r.OptieVervaldatum, add));
                            break;
                        case TaakTermijn.Uren:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.OptieVervaldatum != null && r.OptieVervaldatum > definitie.ActiefVanaf && now > DbFunctions.AddHours(r.OptieVervaldatum, add));
                            break;
                        case TaakTermijn.Minuten:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.OptieVervaldatum != null && r.OptieVervaldatum > definitie.ActiefVanaf && now > DbFunctions.AddMinutes(r.OptieVervaldatum, add));
                            break;
                        default:
                            break;
                    }
                    break;
                #endregion
                case TaakVeld.OptieGoedgekeurdEigenaarDatum:
                    #region status goedgekeurd
                    statussen = new[] { 7, 0 };
                    switch (definitie.ActiefTermijn)
                    {
                        case TaakTermijn.Dagen:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.ApprovedByOwnerAt != null && r.ApprovedByOwnerAt >= DbFunctions.TruncateTime(definitie.ActiefVanaf) && DbFunctions.TruncateTime(now) >= DbFunctions.AddDays(r.ApprovedByOwnerAt, add));
                            break;
                        case TaakTermijn.Uren:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.ApprovedByOwnerAt != null && r.ApprovedByOwnerAt > definitie.ActiefVanaf && now > DbFunctions.AddHours(r.ApprovedByOwnerAt, add));
                            break;
                        case TaakTermijn.Minuten:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.ApprovedByOwnerAt != null && r.ApprovedByOwnerAt > definitie.ActiefVanaf && now > DbFunctions.AddMinutes(r.ApprovedByOwnerAt, add));
                            break;
                        default:
                            break;
                    }
                    break;
                #endregion
                case TaakVeld.OptieAfgekeurdEigenaarDatum:
                    #region status afgekeurd
                    statussen = new[] { 7, 0 };
                    switch (definitie.ActiefTermijn)
                    {
                        case TaakTermijn.Dagen:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.DeclinedByOwnerAt != null && r.DeclinedByOwnerAt >= DbFunctions.TruncateTime(definitie.ActiefVanaf) && DbFunctions.TruncateTime(now) >= DbFunctions.AddDays(r.DeclinedByOwnerAt, add));
                            break;
                        case TaakTermijn.Uren:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.DeclinedByOwnerAt != null && r.DeclinedByOwnerAt > definitie.ActiefVanaf && now > DbFunctions.AddHours(r.DeclinedByOwnerAt, add));
                            break;
                        case TaakTermijn.Minuten:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.DeclinedByOwnerAt != null && r.DeclinedByOwnerAt > definitie.ActiefVanaf && now > DbFunctions.AddMinutes(r.DeclinedByOwnerAt, add));
                            break;
                        default:
                            break;
                    }
                    break;
                #endregion
                // The advance-request and credit-invoice cases both key on Factuurdatum and differ
                // only in the status they accept.
                case TaakVeld.VoorschotverzoekVerzondenReservering:
                    #region voorschotverzoek
                    statussen = new[] { 10 };
                    switch (definitie.ActiefTermijn)
                    {
                        case TaakTermijn.Dagen:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.Factuurdatum > definitie.ActiefVanaf && now > DbFunctions.AddDays(r.Factuurdatum, add));
                            break;
                        case TaakTermijn.Uren:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.Factuurdatum > definitie.ActiefVanaf && now > DbFunctions.AddHours(r.Factuurdatum, add));
                            break;
                        case TaakTermijn.Minuten:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.Factuurdatum > definitie.ActiefVanaf && now > DbFunctions.AddMinutes(r.Factuurdatum, add));
                            break;
                        default:
                            break;
                    }
                    break;
                #endregion
                case TaakVeld.CreditfactuurAangemaakt:
                    #region credit
                    statussen = new[] { 2 };
                    switch (definitie.ActiefTermijn)
                    {
                        case TaakTermijn.Dagen:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.Factuurdatum > definitie.ActiefVanaf && now > DbFunctions.AddDays(r.Factuurdatum, add));
                            break;
                        case TaakTermijn.Uren:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.Factuurdatum > definitie.ActiefVanaf && now > DbFunctions.AddHours(r.Factuurdatum, add));
                            break;
                        case TaakTermijn.Minuten:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.Factuurdatum > definitie.ActiefVanaf && now > DbFunctions.AddMinutes(r.Factuurdatum, add));
                            break;
                        default:
                            break;
                    }
                    break;
                #endregion
                case TaakVeld.Bevestigingdatum:
                    #region bevestigingsdatum
                    statussen = new[] { 1 };
                    switch (definitie.ActiefTermijn)
                    {
                        case TaakTermijn.Dagen:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.Bevestigingdatum > definitie.ActiefVanaf && now > DbFunctions.AddDays(r.Bevestigingdatum, add));
                            break;
                        case TaakTermijn.Uren:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.Bevestigingdatum > definitie.ActiefVanaf && now > DbFunctions.AddHours(r.Bevestigingdatum, add));
                            break;
                        case TaakTermijn.Minuten:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.Bevestigingdatum > definitie.ActiefVanaf && now > DbFunctions.AddMinutes(r.Bevestigingdatum, add));
                            break;
                        default:
                            break;
                    }
                    break;
                #endregion
                case TaakVeld.Annuleringsdatum:
                    #region annuleringdatum
                    statussen = new[] { 3 };
                    switch (definitie.ActiefTermijn)
                    {
                        case TaakTermijn.Dagen:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.Annuleringdatum > definitie.ActiefVanaf && now > DbFunctions.AddDays(r.Annuleringdatum, add));
                            break;
                        case TaakTermijn.Uren:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.Annuleringdatum > definitie.ActiefVanaf && now > DbFunctions.AddHours(r.Annuleringdatum, add));
                            break;
                        case TaakTermijn.Minuten:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.Annuleringdatum > definitie.ActiefVanaf && now > DbFunctions.AddMinutes(r.Annuleringdatum, add));
                            break;
                        default:
                            break;
                    }
                    break;
                #endregion
                case TaakVeld.Aanbetaaldatum:
                    #region aanbetalingsdatum
                    statussen = new[] { 1, 2 };
                    switch (definitie.ActiefTermijn)
                    {
                        case TaakTermijn.Dagen:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.Aanbetalingsdatum > definitie.ActiefVanaf && now > DbFunctions.AddDays(r.Aanbetalingsdatum, add));
                            break;
                        case TaakTermijn.Uren:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.Aanbetalingsdatum > definitie.ActiefVanaf && now > DbFunctions.AddHours(r.Aanbetalingsdatum, add));
                            break;
                        case TaakTermijn.Minuten:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.Aanbetalingsdatum > definitie.ActiefVanaf && now > DbFunctions.AddMinutes(r.Aanbetalingsdatum, add));
                            break;
                        default:
                            break;
                    }
                    break;
                #endregion
                case TaakVeld.Betaaldatum:
                    #region betaaldatum
                    statussen = new[] { 1, 2 };
                    switch (definitie.ActiefTermijn)
                    {
                        case TaakTermijn.Dagen:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.Betaaldatum > definitie.ActiefVanaf && now > DbFunctions.AddDays(r.Betaaldatum, add));
                            break;
                        case TaakTermijn.Uren:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.Betaaldatum > definitie.ActiefVanaf && now > DbFunctions.AddHours(r.Betaaldatum, add));
                            break;
                        case TaakTermijn.Minuten:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.Betaaldatum > definitie.ActiefVanaf && now > DbFunctions.AddMinutes(r.Betaaldatum, add));
                            break;
                        default:
                            break;
                    }
                    break;
                #endregion
                case TaakVeld.ConciergeIngelecht:
                    #region conciergeIngelecht
                    statussen = new[] { 10 };
                    switch (definitie.ActiefTermijn)
                    {
                        case TaakTermijn.Dagen:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.Aanbetalingsdatum > definitie.ActiefVanaf && now > DbFunctions.AddDays(r.Aanbetalingsdatum, add));
                            break;
                        case TaakTermijn.Uren:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.Aanbetalingsdatum > definitie.ActiefVanaf && now > DbFunctions.AddHours(r.Aanbetalingsdatum, add));
                            break;
                        case TaakTermijn.Minuten:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.Aanbetalingsdatum > definitie.ActiefVanaf && now > DbFunctions.AddMinutes(r.Aanbetalingsdatum, add));
                            break;
                        default:
                            break;
                    }
                    break;
                #endregion
                case TaakVeld.VoorschotverzoekBetaaldReservering:
                    #region voorschotverzoekBetaal
                    statussen = new[] { 10 };
                    switch (definitie.ActiefTermijn)
                    {
                        case TaakTermijn.Dagen:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.Betaaldatum > definitie.ActiefVanaf && now > DbFunctions.AddDays(r.Betaaldatum, add));
                            break;
                        case TaakTermijn.Uren:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.Betaaldatum > definitie.ActiefVanaf && now > DbFunctions.AddHours(r.Betaaldatum, add));
                            break;
                        case TaakTermijn.Minuten:
                            reserveringen = reserveringen.Where(r => statussen.Contains(r.Status) && r.Betaaldatum > definitie.ActiefVanaf && now > DbFunctions.AddMinutes(r.Betaaldatum, add));
                            break;
                        default:
                            break;
                    }
                    break;
                #endregion
                // Any other field ends here with no tasks; the composed queries never run.
                default:
                    return result;
            }

            // A count query runs first so that the view is queried only when candidates exist; the
            // IDs are then read in a second query.
            var reserveringenCount = reserveringen.Select(r => r.ID).Count();

            if (reserveringenCount > 0)
            {
                var ids = reserveringen.Select(r => r.ID).ToList();

                // The candidates are reloaded from ReserveringenView, and the exclusion expression
                // is evaluated against that view's properties.
                var reserveringenView = await _UnitOfWork
                            .ReserveringenView
                            .FindAll().Where(rv => ids.Contains(rv.ID)).ToListAsync();

                //Uitsluiting
                var crit = CriteriaOperator.Parse(definitie.Uitsluiting);
                // The Uitsluiting text is parsed once per call and evaluated per row through the
                // property descriptors of ReserveringenView, so property names in the expression
                // must match that type.
                var eval = new ExpressionEvaluator(TypeDescriptor.GetProperties(typeof(ReserveringenView)), crit);

                foreach (var reservation in reserveringenView)
                {
                    // Skips a second view row whose ID has already become a task, so each
                    // reservation gets at most one task per call.
                    if (!result.Any(r => r.ReservationId == reservation.ID))
                    {
                        try
                        {
                            // A blank Uitsluiting keeps every row. Otherwise the evaluated value
                            // is turned into text and parsed as a boolean, and the row is kept
                            // only when it is true. Any exception, including a result that is not
                            // True or False text, drops just that row.
                            if (string.IsNullOrWhiteSpace(definitie.Uitsluiting) || bool.Parse(eval.Evaluate(reservation).ToString()))
                            {
                                // UitvoerDatum is now, so the first task for each matching
                                // reservation is due at once.
                                result.Add(new Taak
                                {
                                    TaakDefinitieId = definitie.ID,
                                    Geslaagd = false,
                                    TaakDoel = definitie.TaakDoel,
                                    TaakSoort = definitie.TaakSoort,
                                    TaakDoelWaarde = definitie.TaakDoelWaarde,
                                    Report = definitie.Report,
                                    UitvoerDatum = now,
                                    ReservationId = reservation.ID,
                                });
                            }
                        }
                        catch
                        {

                        }
                    }
                }
            }

            return result;
        }

        /// <summary>
        /// Schedules the next occurrence for each reservation that has tasks for this definition,
        /// stored or created in this run, with none marked IsLast. Unlike the Nu variant it does
        /// not wait for the interval: the new UitvoerDatum is the latest one plus the interval,
        /// which may lie in the future.
        /// </summary>
        private List<Taak> GenerateRepeatTasksFromReservation(TaakDefinitie definitie, List<Taak> addedTasks)
        {
            var result = new List<Taak>();

            // Tasks of other definitions in addedTasks are filtered out before grouping by
            // reservation.
            var taken = definitie.Taken.GroupBy(t => t.ReservationId).Union(addedTasks.Where(t => t.TaakDefinitieId == definitie.ID).GroupBy(t => t.ReservationId));

            if (taken.Count() == 0)
            {
                return result;
            }

            foreach (var id in taken)
            {
                // A reservation counts as closed when any task in its group, or any run task with
                // its ID, carries IsLast. CloseRepeatTaskFromReservation sets that flag, so closed
                // reservations stop getting occurrences and the loop in Handle can end.
                if (!id.Any(t => t.IsLast) && !addedTasks.Any(t => t.ReservationId == id.Key && t.IsLast))
                {
                    var laatstUitgevoerd = id.Select(t => t.UitvoerDatum).Max().GetValueOrDefault();

                    var now = laatstUitgevoerd;

                    switch (definitie.HerhalingTermijn)
                    {
                        // Days: the next date is the latest plus HerhalingAantal days, with its
                        // clock time replaced by HerhalingTijdstip in the configured zone and then
                        // converted to UTC. Example: latest 08:30 UTC, 1 day, 09:30 at UTC+1 gives
                        // 08:30 UTC on the next day.
                        case TaakTermijn.Dagen:
                            now = laatstUitgevoerd.AddDays(definitie.HerhalingAantal.Value);
                            now = new DateTime(now.Year, now.Month, now.Day, definitie.HerhalingTijdstip.GetValueOrDefault().Hour, definitie.HerhalingTijdstip.GetValueOrDefault().Minute, 0);
                            TimeZoneInfo TimeZoneInfoAmsterdam;

                            if (!string.IsNullOrWhiteSpace(_settings.TijdZone))
                            {
                                TimeZoneInfoAmsterdam = TimeZoneInfo.FindSystemTimeZoneById(_settings.TijdZone);
                            }
                            else
                            {
                                TimeZoneInfoAmsterdam = TimeZoneInfo.FindSystemTimeZoneById("W. Europe Standard Time");
                            }
                            now = TimeZoneInfo.ConvertTimeToUtc(now, TimeZoneInfoAmsterdam);
                            break;
                        // Hours and minutes keep the computed time but drop its seconds; for
                        // example, 10:15:42 plus 2 hours becomes 12:15:00. An unknown unit reuses
                        // the latest time unchanged.
                        case TaakTermijn.Uren:
                            now = laatstUitgevoerd.AddHours(definitie.HerhalingAantal.Value);
                            now = new DateTime(now.Year, now.Month, now.Day, now.Hour, now.Minute, 0);
                            break;
                        case TaakTermijn.Minuten:
                            now = laatstUitgevoerd.AddMinutes(definitie.HerhalingAantal.Value);
                            now = new DateTime(now.Year, now.Month, now.Day, now.Hour, now.Minute, 0);
                            break;
                        default:
                            break;
                    }

                    var taak = new Taak
                    {
                        TaakDefinitieId = definitie.ID,
                        Geslaagd = false,
                        TaakDoel = definitie.TaakDoel,
                        TaakSoort = definitie.TaakSoort,
                        TaakDoelWaarde = definitie.TaakDoelWaarde,
                        Report = definitie.Report,
                        UitvoerDatum = now,
                        ReservationId = id.Key
                    };

                    result.Add(taak);
                }
            }

            return result;
        }

        /// <summary>
        /// For each reservation, marks the latest open task as the closing task once it is
        /// scheduled after the closing point built from SluitingVeld, SluitingVoorNa,
        /// SluitingAantal and SluitingTermijn. It adds no tasks and always returns an empty list;
        /// its effect is the IsLast flag set on an existing task object, which the repeat generator
        /// and the next loop pass read.
        /// </summary>
        private async Task<List<Taak>> CloseRepeatTaskFromReservation(TaakDefinitie definitie, List<Taak> addedTasks)
        {
            var result = new List<Taak>();

            //closed reservations
            var closedReservationIds = addedTasks.Where(t => t.IsLast && t.TaakDefinitieId == definitie.ID).Select(t => t.ReservationId);

            //repeated reservations without close
            var taken = definitie.Taken.Union(addedTasks.Where(t => t.TaakDefinitieId == definitie.ID)).Where(t => !t.IsLast && !closedReservationIds.Contains(t.ReservationId)).GroupBy(t => t.ReservationId);

            // Both sequences above are deferred. This Count and the foreach each enumerate and
            // regroup them, but the groups hold the same Taak objects, so the flags set below
            // stick.
            if (taken.Count() == 0)
            {
                return result;
            }

            // Same current-moment offset as in GenerateTasksFromReservation; only the arrival and
            // departure closing points use it.
            TimeSpan timespanOffset = new TimeSpan();
            if (!string.IsNullOrWhiteSpace(_settings.TijdZone))
            {
                timespanOffset = TimeZoneInfo.FindSystemTimeZoneById(_settings.TijdZone).GetUtcOffset(DateTime.Now);
            }
            else
            {
                timespanOffset = TimeZoneInfo.FindSystemTimeZoneById("W. Europe Standard Time").GetUtcOffset(DateTime.Now);
            }

            foreach (var id in taken)
            {
                var now = DateTime.UtcNow;

                // SluitingAantal must have a value here; Voor makes it negative.
                var add = definitie.SluitingVoorNa == TaakVoorNa.Na ? definitie.SluitingAantal.Value : definitie.SluitingAantal.Value * -1;
                // lastTask is the group's latest UitvoerDatum; the first task carrying exactly
                // that value is the one marked below.
                var lastTask = id.Select(t => t.UitvoerDatum).Max();

                // One database lookup per open reservation.
                var res = await _UnitOfWork.Reservering.AsNoTracking().FirstOrDefaultAsync(r => r.ID == id.Key);

                //Closing criteria
                bool doClose = false;
                switch (definitie.SluitingVeld)
                {
                    case (TaakVeld.Aankomstdatum):
                        switch (definitie.SluitingTermijn)
                        {
                            case (TaakTermijn.Dagen):
                                // Example: arrival stored as 15:00, offset +2 hours and Voor 1 day
                                // give a closing point of 13:00 UTC on the day before. A latest
                                // task at 13:30 UTC that day is marked last; one at 12:30 is not.
                                doClose = lastTask > res.Aankomstdatum.AddMilliseconds(timespanOffset.TotalMilliseconds * -1).AddDays(add);
                                break;
                            case (TaakTermijn.Uren):
                                doClose = lastTask > res.Aankomstdatum.AddMilliseconds(timespanOffset.TotalMilliseconds * -1).AddHours(add);
                                break;
                            case (TaakTermijn.Minuten):
                                doClose = lastTask > res.Aankomstdatum.AddMilliseconds(timespanOffset.TotalMilliseconds * -1).AddMinutes(add);
                                break;
                        }
                        break;
                    case (TaakVeld.Vertrekdatum):
                        switch (definitie.SluitingTermijn)
                        {
                            case (TaakTermijn.Dagen):
                                doClose = lastTask > res.Vertrekdatum.AddMilliseconds(timespanOffset.TotalMilliseconds * -1).AddDays(add);
                                break;
                            case (TaakTermijn.Uren):
                                doClose = lastTask > res.Vertrekdatum.AddMilliseconds(timespanOffset.TotalMilliseconds * -1).AddHours(add);
                                break;
                            case (TaakTermijn.Minuten):
                                doClose = lastTask > res.Vertrekdatum.AddMilliseconds(timespanOffset.TotalMilliseconds * -1).AddMinutes(add);
                                break;
                        }
                        break;
                    // Creation, invoice, confirmation and cancellation dates are used without a
                    // zone shift and read through Value, so the reservation must have that date
                    // set.
                    case (TaakVeld.StatusAangemaaktMetOptie):
                        switch (definitie.SluitingTermijn)
                        {
                            case (TaakTermijn.Dagen):
                                doClose = lastTask > res.Datum.Value.AddDays(add);
                                break;
                            case (TaakTermijn.Uren):
                                doClose = lastTask > res.Datum.Value.AddHours(add);
                                break;
                            case (TaakTermijn.Minuten):
                                doClose = lastTask > res.Datum.Value.AddMinutes(add);
                                break;
                        }
                        break;
                    case (TaakVeld.CreditfactuurAangemaakt):
                    case (TaakVeld.VoorschotverzoekVerzondenReservering):
                        switch (definitie.SluitingTermijn)
                        {
                            case (TaakTermijn.Dagen):
                                doClose = lastTask > res.Factuurdatum.Value.AddDays(add);
                                break;
                            case (TaakTermijn.Uren):
                                doClose = lastTask > res.Factuurdatum.Value.AddHours(add);
                                break;
                            case (TaakTermijn.Minuten):
                                doClose = lastTask > res.Factuurdatum.Value.AddMinutes(add);
                                break;
                        }
                        break;
                    case (TaakVeld.Bevestigingdatum):
                        switch (definitie.SluitingTermijn)
                        {
                            case (TaakTermijn.Dagen):
                                doClose = lastTask > res.Bevestigingdatum.Value.AddDays(add);
                                break;
                            case (TaakTermijn.Uren):
                                doClose = lastTask > res.Bevestigingdatum.Value.AddHours(add);
                                break;
                            case (TaakTermijn.Minuten):
                                doClose = lastTask > res.Bevestigingdatum.Value.AddMinutes(add);
                                break;
                        }
                        break;
                    case (TaakVeld.Annuleringsdatum):
                        switch (definitie.SluitingTermijn)
                        {
                            case (TaakTermijn.Dagen):
                                doClose = lastTask > res.Annuleringdatum.Value.AddDays(add);
                                break;
                            case (TaakTermijn.Uren):
                                doClose = lastTask > res.Annuleringdatum.Value.AddHours(add);
                                break;
                            case (TaakTermijn.Minuten):
                                doClose = lastTask > res.Annuleringdatum.Value.AddMinutes(add);
                                break;
                        }
                        break;
                }

                // The marked task is set as executed and successful, with Resultaat "Sluittaak";
                // it stays in taaklijst or Taken and keeps its scheduled time.
                if (doClose)
                {
                    var lastTaak = id.Where(t => t.UitvoerDatum == lastTask).FirstOrDefault();
                    lastTaak.Uitgevoerd = true;
                    lastTaak.Geslaagd = true;
                    lastTaak.Resultaat = "Sluittaak";
                    lastTaak.IsLast = true;
                }
            }

            return result;
        }

        /// <summary>
        /// Builds first tasks, keyed by PaymentId, for payments of qualifying reservations that
        /// have no task for this definition yet.
        /// </summary>
        private async Task<List<Taak>> GenerateTasksFromPayment(TaakDefinitie definitie)
        {
            var result = new List<Taak>();

            var started = definitie.ActiefVanaf;

            var existingBetalingIds = _UnitOfWork.Taak
                .AsNoTracking()
                .Where(t => t.TaakDefinitieId == definitie.ID)
                .Select(t => t.PaymentId);

            var statussen = new[] { 1, 2 }; //verzocht of uitbetaald;

            var now = DateTime.UtcNow;

            // ActiefVanaf is raised to now when it lies in the past; the change is made on the
            // in-memory definition that Handle later updates.
            if (definitie.ActiefVanaf < now)
            {
                definitie.ActiefVanaf = now;
            }
            var add = definitie.ActiefVoorNa == TaakVoorNa.Na ? definitie.ActiefAantal : definitie.ActiefAantal * -1;
            started = definitie.ActiefVanaf;
            // started is the clamped ActiefVanaf minus ActiefAantal units, whatever the Voor or Na
            // choice. With 2 days, payments created from midnight two days back are considered.
            switch (definitie.ActiefTermijn)
            {
                case TaakTermijn.Dagen:
                    started = definitie.ActiefVanaf.AddDays(definitie.ActiefAantal * -1);
                    break;
                case TaakTermijn.Uren:
                    started = definitie.ActiefVanaf.AddHours(definitie.ActiefAantal * -1);
                    break;
                case TaakTermijn.Minuten:
                    started = definitie.ActiefVanaf.AddMinutes(definitie.ActiefAantal * -1);
                    break;
                default:
                    break;
            }

            // Joins reservations with their payments through BetalingVanReservering. It keeps
            // payments with no BetaaldViaReservering that belong to a live reservation with an
            // accepted status and have no task for this definition yet. CreatedOn is the date
            // checked, with Datum used when CreatedOn is null.
            var betalingenQuery = _UnitOfWork.Reservering.AsNoTracking().Join(_UnitOfWork.Betaling.AsNoTracking(),
                r => r.ID, b => b.BetalingVanReservering, (r, b) => new { r, b })
                .Where(rb => rb.b.BetaaldViaReservering == null && rb.r.IsDeleted == null && ((rb.b.CreatedOn == null && rb.b.Datum >= DbFunctions.TruncateTime(started)) || rb.b.CreatedOn >= DbFunctions.TruncateTime(started)) && !existingBetalingIds.Contains(rb.b.ID) && statussen.Contains(rb.r.Status))
                .Select(rb => rb.b);

            // A payment is due once its Datum, shifted by add, has passed; an unknown unit leaves
            // the query without a due-time filter.
            switch (definitie.ActiefTermijn)
            {
                case TaakTermijn.Dagen:
                    betalingenQuery = betalingenQuery.Where(b => now > DbFunctions.AddDays(b.Datum, add));
                    break;
                case TaakTermijn.Uren:
                    betalingenQuery = betalingenQuery.Where(b => now > DbFunctions.AddHours(b.Datum, add));
                    break;
                case TaakTermijn.Minuten:
                    betalingenQuery = betalingenQuery.Where(b => now > DbFunctions.AddMinutes(b.Datum, add));
                    break;
                default:
                    break;
            }

            // Payments are read here, before the view rows and the evaluator are set up.
            var betalingen = await betalingenQuery.ToListAsync();

            var reserveringIds = betalingen.Select(b => b.BetalingVanReservering).ToList();

            // View rows of the payments' reservations; each payment picks its own row by ID in the
            // loop below.
            var reserveringenView = _UnitOfWork
                    .ReserveringenView
                    .FindWhere(r => reserveringIds.Contains(r.ID));

            //Uitsluiting
            var crit = CriteriaOperator.Parse(definitie.Uitsluiting);
            // The evaluator reads Betaling properties. ReserveringBetaling is filled in before
            // each evaluation, so an expression can reach the reservation through that property.
            var eval = new ExpressionEvaluator(TypeDescriptor.GetProperties(typeof(Betaling)), crit);


            foreach (var betaling in betalingen)
            {
                try
                {
                    betaling.ReserveringBetaling = reserveringenView.Where(r => r.ID == betaling.BetalingVanReservering).FirstOrDefault();
                    // Same rule as for reservations: a blank Uitsluiting keeps every payment, only
                    // a true result keeps it otherwise, and any exception skips just that payment.
                    if (string.IsNullOrWhiteSpace(definitie.Uitsluiting) || bool.Parse(eval.Evaluate(betaling).ToString()))
                    {
                        // The task carries both the payment and its reservation, which the payment
                        // repeat and close routines group and filter on.
                        result.Add(new Taak
                        {
                            TaakDefinitieId = definitie.ID,
                            Geslaagd = false,
                            TaakDoel = definitie.TaakDoel,
                            TaakSoort = definitie.TaakSoort,
                            TaakDoelWaarde = definitie.TaakDoelWaarde,
                            Report = definitie.Report,
                            UitvoerDatum = now,
                            PaymentId = betaling.ID,
                            ReservationId = betaling.BetalingVanReservering
                        });
                    }
                }
                catch
                {

                }
            }

            return result;
        }

        /// <summary>
        /// Builds first tasks for review results whose reservation is live, has no task for this
        /// definition yet, and is dated at or after the window start. The ActiefVanaf clamp and the
        /// window are computed as for payments.
        /// </summary>
        private async Task<List<Taak>> GenerateTasksFromReview(TaakDefinitie definitie)
        {
            var result = new List<Taak>();

            var started = definitie.ActiefVanaf;

            var now = DateTime.UtcNow;



            if (definitie.ActiefVanaf < now)
            {
                definitie.ActiefVanaf = now;
            }
            var add = definitie.ActiefVoorNa == TaakVoorNa.Na ? definitie.ActiefAantal : definitie.ActiefAantal * -1;
            started = definitie.ActiefVanaf;
            // started is the clamped ActiefVanaf minus ActiefAantal units, so with 3 hours,
            // reviews from midnight of the day three hours back qualify.
            switch (definitie.ActiefTermijn)
            {
                case TaakTermijn.Dagen:
                    started = definitie.ActiefVanaf.AddDays(definitie.ActiefAantal * -1);
                    break;
                case TaakTermijn.Uren:
                    started = definitie.ActiefVanaf.AddHours(definitie.ActiefAantal * -1);
                    break;
                case TaakTermijn.Minuten:
                    started = definitie.ActiefVanaf.AddMinutes(definitie.ActiefAantal * -1);
                    break;
                default:
                    break;
            }

            // Reservation IDs of this definition's existing tasks, kept as a database subquery.
            var existingBetalingIds = _UnitOfWork.Taak
                .AsNoTracking()
                .Where(t => t.TaakDefinitieId == definitie.ID)
                .Select(t => t.ReservationId);



            // Joins reservations to review results on ReservationID; the reservation key is cast
            // to int? so that both join keys have the same type. The review rows are returned.
            var reservationsQuery = _UnitOfWork
                .Reservering
                .AsNoTracking()
                .Join(_UnitOfWork.ReviewResult.AsNoTracking(),
                b => (int?)b.ID,
                r => r.ReservationID,
                (b, r) => new { b, r })
                .Where(br => br.b.IsDeleted == null && br.r.DateTime >= DbFunctions.TruncateTime(started) && !existingBetalingIds.Contains(br.r.ReservationID)).Select(br => br.r);

            // A review is due once its DateTime, shifted by add, has passed; an unknown unit adds
            // no due-time filter.
            switch (definitie.ActiefTermijn)
            {
                case TaakTermijn.Dagen:
                    reservationsQuery = reservationsQuery.Where(b => now > DbFunctions.AddDays(b.DateTime, add));
                    break;
                case TaakTermijn.Uren:
                    reservationsQuery = reservationsQuery.Where(b => now > DbFunctions.AddHours(b.DateTime, add));
                    break;
                case TaakTermijn.Minuten:
                    reservationsQuery = reservationsQuery.Where(b => now > DbFunctions.AddMinutes(b.DateTime, add));
                    break;
                default:
                    break;
            }

            var reservations = await reservationsQuery.ToListAsync();

            //Uitsluiting
            var crit = CriteriaOperator.Parse(definitie.Uitsluiting);
            var eval = new ExpressionEvaluator(TypeDescriptor.GetProperties(typeof(Betaling)), crit);


            foreach (var betaling in reservations)
            {
                try
                {

                    // A blank Uitsluiting keeps every review; otherwise only a true result keeps
                    // it, and an exception from evaluating or parsing skips just that review.
                    if (string.IsNullOrWhiteSpace(definitie.Uitsluiting) || bool.Parse(eval.Evaluate(betaling).ToString()))
                    {
                        // The task is tied to the reservation only, with no payment.
                        result.Add(new Taak
                        {
                            TaakDefinitieId = definitie.ID,
                            Geslaagd = false,
                            TaakDoel = definitie.TaakDoel,
                            TaakSoort = definitie.TaakSoort,
                            TaakDoelWaarde = definitie.TaakDoelWaarde,
                            Report = definitie.Report,
                            UitvoerDatum = now,
                            ReservationId = betaling.ReservationID
                        });
                    }
                }
                catch
                {

                }
            }

            return result;
        }

        /// <summary>
        /// Adds a follow-up for each group of this definition's tasks when no task in the group is
        /// IsLast, no run task with that payment key is IsLast, and the repeat interval has passed
        /// since the group's latest execution. The interval amount is HerhalingAantal, in the unit
        /// that ActiefTermijn chooses.
        /// </summary>
        private List<Taak> GenerateRepeatTasksFromPayment(TaakDefinitie definitie, List<Taak> addedTasks)
        {
            var result = new List<Taak>();

            var taken = definitie.Taken.GroupBy(t => t.PaymentId).Union(addedTasks.Where(t => t.TaakDefinitieId == definitie.ID).GroupBy(t => t.ReservationId));

            if (taken.Count() == 0)
            {
                return result;
            }

            foreach (var id in taken)
            {
                if (!id.Any(t => t.IsLast) && !addedTasks.Any(t => t.PaymentId == id.Key && t.IsLast))
                {
                    var laatstUitgevoerd = id.Select(t => t.UitvoerDatum).Max().GetValueOrDefault();

                    var now = DateTime.UtcNow;
                    var start = false;
                    // Days: the occurrence goes on today's UTC date at HerhalingTijdstip in the
                    // configured zone, converted to UTC, and HerhalingTijdstip must have a value.
                    // Hours and minutes use the current time.
                    switch (definitie.ActiefTermijn)
                    {
                        case TaakTermijn.Dagen:
                            start = now > laatstUitgevoerd.AddDays(definitie.HerhalingAantal.Value);
                            now = new DateTime(now.Year, now.Month, now.Day, definitie.HerhalingTijdstip.Value.Hour, definitie.HerhalingTijdstip.Value.Minute, 0);
                            TimeZoneInfo TimeZoneInfoAmsterdam;

                            if (!string.IsNullOrWhiteSpace(_settings.TijdZone))
                            {
                                TimeZoneInfoAmsterdam = TimeZoneInfo.FindSystemTimeZoneById(_settings.TijdZone);
                            }
                            else
                            {
                                TimeZoneInfoAmsterdam = TimeZoneInfo.FindSystemTimeZoneById("W. Europe Standard Time");
                            }
                            now = TimeZoneInfo.ConvertTimeToUtc(now, TimeZoneInfoAmsterdam);
                            break;
                        case TaakTermijn.Uren:
                            start = now > laatstUitgevoerd.AddHours(definitie.HerhalingAantal.Value);
                            break;
                        case TaakTermijn.Minuten:
                            start = now > laatstUitgevoerd.AddMinutes(definitie.HerhalingAantal.Value);
                            break;
                        default:
                            break;
                    }

                    if (start)
                    {
                        // The reservation ID is copied from the first task of the group.
                        var taak = new Taak
                        {
                            TaakDefinitieId = definitie.ID,
                            Geslaagd = false,
                            TaakDoel = definitie.TaakDoel,
                            TaakSoort = definitie.TaakSoort,
                            TaakDoelWaarde = definitie.TaakDoelWaarde,
                            Report = definitie.Report,
                            UitvoerDatum = now,
                            PaymentId = id.Key,
                            ReservationId = id.First().ReservationId
                        };

                        result.Add(taak);
                    }
                }
            }

            return result;
        }

        /// <summary>
        /// Closes payment-based repeats. For each group of stored, open tasks of this definition,
        /// keyed by PaymentId, it loads the payment. Once now has passed the payment date shifted
        /// by the signed ActiefAantal in ActiefTermijn units, it adds a new IsLast task. Unlike the
        /// reservation variant, it looks only at stored tasks and returns new tasks instead of
        /// flagging existing ones.
        /// </summary>
        private async Task<List<Taak>> CloseRepeatTaskFromPayment(TaakDefinitie definitie, List<Taak> addedTasks)
        {
            var result = new List<Taak>();

            //closed reservations
            var closedReservationIds = addedTasks.Where(t => t.IsLast && t.TaakDefinitieId == definitie.ID).Select(t => t.ReservationId);

            //repeated reservations without close
            var taken = definitie.Taken.Where(t => !t.IsLast && !closedReservationIds.Contains(t.ReservationId)).GroupBy(t => t.PaymentId);

            if (taken.Count() == 0)
            {
                return result;
            }

            foreach (var id in taken)
            {
                var now = DateTime.UtcNow;

                // Example: payment Datum 10:00 with Na 2 hours gives add 2, so a closing task is
                // added on any pass after 12:00.
                var add = definitie.ActiefVoorNa == TaakVoorNa.Na ? definitie.ActiefAantal : definitie.ActiefAantal * -1;
                var lastTask = id.Select(t => t.UitvoerDatum).Max();

                // One database lookup per payment group.
                var res = await _UnitOfWork.Betaling.AsNoTracking().FirstOrDefaultAsync(r => r.ID == id.Key);

                bool doClose = false;
                switch (definitie.ActiefTermijn)
                {
                    case TaakTermijn.Dagen:
                        doClose = now > res.Datum.AddDays(add);
                        break;
                    case TaakTermijn.Uren:
                        doClose = now > res.Datum.AddHours(add);
                        break;
                    case TaakTermijn.Minuten:
                        doClose = now > res.Datum.AddMinutes(add);
                        break;
                    default:
                        break;
                }


                if (doClose)
                {
                    // The closing task carries no payment or reservation ID and is due
                    // immediately.
                    var taak = new Taak
                    {
                        TaakDefinitieId = definitie.ID,
                        Geslaagd = false,
                        IsLast = true,
                        TaakDoel = definitie.TaakDoel,
                        TaakSoort = definitie.TaakSoort,
                        TaakDoelWaarde = definitie.TaakDoelWaarde,
                        Report = definitie.Report,
                        UitvoerDatum = now
                    };

                    result.Add(taak);
                }
            }

            return result;
        }
    }
}
